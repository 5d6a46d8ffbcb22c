' Hosts one ScriptAddControl row per leg of a multi-leg scrip entry, and caches each row in a
' Hashtable keyed by the market watch id, cLMN and the leg number so that rows are reused when the
' panel is rebuilt. A caller first sets NumberOfLegs, the per-leg Exchanges, Markets and LegNames
' lists, BussinessLogic and MarketWatchId, and then calls AddLegs to build or reuse the rows.
' Pressing Enter, or calling one of the validate methods, checks every row: the first bad row
' raises InvalidSelection, and if all rows pass a ValidationFinished event is raised. SetData
' starts a worker thread that turns each row into twelve positional name/value pairs and posts
' them to the add-multileg service. From the reply it raises AddRow, AddMultipleRow or
' ErrorOccured.
Imports GUI
Imports System.Threading
Imports System.ComponentModel
Imports RecordSplitter
Imports Utilities
Imports Constants.General


Public Class ScripAddMultiLeggedDummy
    ''' <summary>
    ''' Leg count used by AddLegs and sendDataToTomcat. It starts at 1, and that value makes AddLegs
    ''' lock the exchange and market combos to their defaults.
    ''' </summary>
    Private mintNumberOfLegs As Integer = 1
    ''' <summary>
    ''' Cache of row controls keyed as MarketWatchId &amp; cLMN &amp; LegID. For example, market
    ''' watch 7, leg 1 gives "7" &amp; cLMN &amp; "1". It is public, and ClearControls can replace
    ''' it with a new Hashtable, so any outside reference taken earlier then points at the old
    ''' table.
    ''' </summary>
    Public mobjScriptAddControlCollection As Hashtable
    Private mintMarketWatchId As Int32
    Private mintLegID As Int32
    Private mstrSeries As String = String.Empty
    Private mstrSymbol As String = String.Empty
    ''' <summary>
    ''' InstrumentName, ExipiryDate, ExipiryDateLong, StrikePrice and OptionType are overwritten by
    ''' GetValuesArray for each leg. After a send they hold whatever the last processed leg left in
    ''' them.
    ''' </summary>
    Private mstrInstrumentName As String = String.Empty
    Private mstrExipiryDate As String = String.Empty
    Private mlngExipiryDateLong As Long
    Private mstrStrikePrice As String = String.Empty
    Private mstrOptionType As String = String.Empty
    Private mintRowNo As Integer
    Private mobjBusinessLogic As BusinessLogic
    Private mfrmsearchContracts As Search.frmSearchContracts
    Private mfrmsearchMultiLegControl As Search.frmSearchContracts
    Private Const const_strCallerMethodName As String = "/AddArbitrageMarketWatchTokens"
    Private Const conRowCount As String = "rowcount"
    ''' <summary>
    ''' Per-leg exchange, market and leg-name lists, indexed by leg number in AddLegs. When a list
    ''' is non-empty it needs an entry for every leg up to NumberOfLegs - 1.
    ''' </summary>
    Private mArrExch As New System.Collections.ArrayList
    Private mArrMkt As New System.Collections.ArrayList
    Private marrLegNames As New System.Collections.ArrayList

    Private Enum enmPrefixNames
        CAPITAL_RECORD_NUMBER
        TOKEN_NO
        INSTRUMENT_NAME
        OPTION_TYPE
        STRIKE_PRICE
        SCRIP_NAME
        SERIES
        EXPIRY_DATE
        CONTRACT_DESC
        ROW_NUM
        LEG_NAME
        LEG_NO
        MULTILEG_SCRIP_SEPARATOR
    End Enum
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Instantiate()
    End Sub
#Region "Public Properties"
    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal Value As Integer)
            mintRowNo = Value
        End Set
    End Property
    ''' <summary>
    ''' The setters of these list properties replace the list reference instead of copying it. They
    ''' only take effect on the next AddLegs call.
    ''' </summary>
    Public Property Markets() As System.Collections.ArrayList
        Get
            Return mArrMkt
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            mArrMkt = value
        End Set
    End Property
    Public Property Exchanges() As System.Collections.ArrayList
        Get
            Return mArrExch
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mArrExch = Value
        End Set
    End Property
    Public Property LegNames() As System.Collections.ArrayList
        Get
            Return marrLegNames
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            marrLegNames = Value
        End Set
    End Property
    Public Property NumberOfLegs() As Integer
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNumberOfLegs = Value
        End Set
    End Property
    ''' <summary>
    ''' AddLegs and the validate methods pass this object to each row. GetValuesArray uses its
    ''' ScriptDetails for expiry conversion.
    ''' </summary>
    Public Property BussinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the Market Watch Id
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketWatchId() As Int32
        Get
            ' The value is part of every cache key. Changing it after AddLegs makes the leg-number
            ' getters look up keys that were never added.
            Return mintMarketWatchId
        End Get
        Set(ByVal Value As Int32)
            mintMarketWatchId = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Instrument Name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            mstrInstrumentName = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Expiry Date
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExipiryDate() As String
        Get
            Return mstrExipiryDate
        End Get
        Set(ByVal Value As String)
            mstrExipiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Expiry Date Long 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExipiryDateLong() As Long
        Get
            Return mlngExipiryDateLong
        End Get
        Set(ByVal Value As Long)
            mlngExipiryDateLong = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Strike Price
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            mstrStrikePrice = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Option Type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            mstrOptionType = Value
        End Set
    End Property

    ''' <summary>
    ''' Get or set the LegID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LegID() As Int32
        Get
            Return mintLegID
        End Get
        Set(ByVal Value As Int32)
            mintLegID = Value
        End Set
    End Property

#End Region
#Region "Other Properties"
    ''' <summary>
    ''' Get or set the Series
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Series() As String
        Get
            ' GetValuesArray tests this property for Nothing before it sends a series, but the
            ' value it actually sends comes from the row's equity combo or from SERIES_VALUE.
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            mstrSeries = Value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the Symbol
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            mstrSymbol = Value
        End Set
    End Property

#End Region
#Region "Events"
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)
    Public Delegate Sub OnAddmultipleScript(ByVal pstrMessageFromServer As String, ByVal NoOfLegs As Integer)
    ''' <summary>
    ''' SetRowNumber is raised just before the simulated Enter in
    ''' ScripAddMultiLeggedDummy_SetRowNumber.
    ''' </summary>
    Public Event SetRowNumber()
    Public Event ValidationFinished()
    ''' <summary>
    ''' Carries the pstrF1F2 value passed to validateForOrdEntryNReturn through unchanged.
    ''' </summary>
    Public Event ValidationFinishedForOrderEntry(ByVal pstrF1F2 As String)
    Public Event InvalidSelection(ByVal pstrMsg As String)
    Public Event ErrorOccured(ByVal pstrErrMsg As String)
    Public Event AddRow As OnAddScript
    ''' <summary>
    ''' The second argument is the MsgID field of the reply, which is greater than 1 whenever this
    ''' event is chosen over AddRow.
    ''' </summary>
    Public Event AddMultipleRow As OnAddmultipleScript
    ''' <summary>
    ''' Raised instead of a direct service call when IS_MORE_INFO_REQUIRED is set. The handler fills
    ''' the ByRef string with the server reply, and that reply is then parsed exactly like the
    ''' direct-call response.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)
#End Region
    Private Sub Instantiate()
        ' Called from the constructor and again from ClearControls, so the cache is a new empty
        ' table after each such call.
        mobjScriptAddControlCollection = New Hashtable
    End Sub
    ''' <summary>
    ''' Adds the number of Legs
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddLegs()
        Dim intLegId As Integer = 0
        Dim intHeight As Integer = 0
        If Not DesignMode Then 'Live
            ' Detaches every row from the panel. Cached rows stay in the Hashtable and are added
            ' back below under the same key.
            Controls.Clear() 'clear all controls from panel

            Dim ObjScriptaddControl1 As ScriptAddControl
            For intLegId = 0 To mintNumberOfLegs - 1
                ObjScriptaddControl1 = New ScriptAddControl
                ObjScriptaddControl1.BusinessLogic = mobjBusinessLogic
                ObjScriptaddControl1.LegID = intLegId
                ObjScriptaddControl1.MarketWatchId = MarketWatchId
                ' The key is built from the fresh control's ids. It decides whether this leg
                ' reuses an existing row further down.
                Dim strKey As String = ObjScriptaddControl1.MarketWatchId.ToString & cLMN & ObjScriptaddControl1.LegID.ToString
                ' An exchange entry that is empty or zero falls back to DEFAULT_EXCHANGE. An empty
                ' list also falls back, for every leg.
                If mArrExch IsNot Nothing AndAlso mArrExch.Count > 0 AndAlso mArrExch(intLegId) <> String.Empty AndAlso mArrExch(intLegId) <> 0 Then
                    ObjScriptaddControl1.Exchange = mArrExch.Item(intLegId)
                Else
                    ObjScriptaddControl1.Exchange = DEFAULT_EXCHANGE
                End If
                ' The handlers and the exchange, market and leg-name settings go onto the newly
                ' created control. If the key is already cached, that control is dropped at the
                ' next step, and the cached row keeps whatever it was given when it was first
                ' built.
                AddHandler ObjScriptaddControl1.MyKeyDown, AddressOf InvokeKeyDown
                ' When the global gblnSkipEquitySymbolChange is set, new rows do not forward
                ' equity symbol changes to this control's EquitySymbolChanged event.
                If Not gblnSkipEquitySymbolChange Then
                    AddHandler ObjScriptaddControl1.EquitySymbolChanged, AddressOf ScripAddMultiLeggedDummy_EquitySymbolChanged
                End If
                If mArrMkt IsNot Nothing AndAlso mArrMkt.Count > 0 AndAlso mArrMkt.Item(intLegId) <> String.Empty AndAlso mArrMkt.Item(intLegId) <> 0 Then
                    ' For an equity market, only the equity combo stays visible. The scrip, SLB
                    ' and repo pickers are hidden.
                    If mArrMkt.Item(intLegId) = MKT_EQUITY_VALUE Then
                        ObjScriptaddControl1.pComboBoxS().Visible = False
                        ObjScriptaddControl1.pEquityCombo().Visible = True
                        ObjScriptaddControl1.pComboBoxSLB().Visible = False
                        ObjScriptaddControl1.pRepoControl().Visible = False
                    End If
                    ObjScriptaddControl1.Market = mArrMkt.Item(intLegId)
                End If
                If marrLegNames IsNot Nothing AndAlso marrLegNames.Count > 0 AndAlso marrLegNames(intLegId) <> String.Empty Then
                    ObjScriptaddControl1.LegName = marrLegNames(intLegId)
                End If
                ' A cached row is reused, so text the user already entered in it survives a
                ' rebuild of the panel.
                If mobjScriptAddControlCollection IsNot Nothing AndAlso mobjScriptAddControlCollection.ContainsKey(strKey) Then
                    ObjScriptaddControl1 = CType(mobjScriptAddControlCollection.Item(strKey), ScriptAddControl)
                    Me.Controls.Add(ObjScriptaddControl1)
                Else
                    Me.Controls.Add(ObjScriptaddControl1)
                End If
                ObjScriptaddControl1.Dock = DockStyle.Top
                ObjScriptaddControl1.AutoScroll = True
                ObjScriptaddControl1.Visible = True
                ' Stores the row under its key, either replacing the cached entry or adding a new
                ' one, so the cache and the panel hold the same instance.
                If mobjScriptAddControlCollection IsNot Nothing Then
                    If mobjScriptAddControlCollection.ContainsKey(strKey) Then
                        mobjScriptAddControlCollection.Item(strKey) = ObjScriptaddControl1
                    Else
                        mobjScriptAddControlCollection.Add(strKey, ObjScriptaddControl1)
                    End If
                End If
                ' Runs when the exchange combo is blank or disagrees with the row's Exchange
                ' property. With a single leg, the exchange and market are locked and reset to
                ' defaults. With several legs, the exchange is taken from the list for this leg
                ' and left editable, which needs mArrExch to hold an entry for this leg.
                If CType(ObjScriptaddControl1.pComboBoxE(), ComboBox).Text = String.Empty Or CType(ObjScriptaddControl1.pComboBoxE(), ComboBox).Text <> ObjScriptaddControl1.Exchange Then
                    If mintNumberOfLegs = 1 Then
                        ObjScriptaddControl1.SetExchangeReadOnly = True
                        ObjScriptaddControl1.SetMarketReadOnly = True
                        ObjScriptaddControl1.SetContractType()
                        ObjScriptaddControl1.SetDefaultExchange()
                        ObjScriptaddControl1.SetDefaultMarket()
                        ObjScriptaddControl1.SetValuesToControl()
                    Else
                        ObjScriptaddControl1.Exchange = mArrExch(intLegId)
                        ObjScriptaddControl1.SetExchange()
                        ObjScriptaddControl1.SetExchangeReadOnly = False
                        ObjScriptaddControl1.SetMarketReadOnly = False
                    End If
                End If
                ' Same check for the market combo. With several legs, the market comes from
                ' mArrMkt for this leg, which needs an entry there. With one leg, the same
                ' defaults are applied as in the exchange branch.
                If CType(ObjScriptaddControl1.pComboBoxM(), ComboBox).Text = String.Empty Or CType(ObjScriptaddControl1.pComboBoxM(), ComboBox).Text <> ObjScriptaddControl1.Market Then
                    If mintNumberOfLegs = 1 Then
                        ObjScriptaddControl1.SetExchangeReadOnly = True
                        ObjScriptaddControl1.SetMarketReadOnly = True
                        ObjScriptaddControl1.SetContractType()
                        ObjScriptaddControl1.SetDefaultExchange()
                        ObjScriptaddControl1.SetDefaultMarket()
                        ObjScriptaddControl1.SetValuesToControl()

                    Else
                        ObjScriptaddControl1.Market = mArrMkt(intLegId)
                        ObjScriptaddControl1.SetMarket()
                    End If
                End If

                intHeight = intHeight + ObjScriptaddControl1.Height
            Next
        End If
        Return
    End Sub

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
    Public Event ScripSearchControlVisible()
    Private Sub ScripAddMultiLeggedDummy_EquitySymbolChanged(ByVal pstrSymbol As String)
        ' Blank or whitespace-only symbols from a row are not passed on.
        If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub
    Public Sub Clear()

    End Sub
    Public Sub InvokeKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub
    Public Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim intRowNo As Integer = 0
        If e.KeyCode = Keys.Enter Then
            ' Validates every cached row. The row number in the message counts rows in the
            ' Hashtable's enumeration order, starting at 1.
            For Each objScriptAddControl As ScriptAddControl In mobjScriptAddControlCollection.Values
                intRowNo = intRowNo + 1
                Dim strfield As String = String.Empty
                If Not objScriptAddControl.ValidateValues(strfield) Then
                    Dim strMsg As String
                    strMsg = RW_MULTILEG_ROW & intRowNo & RW_MULTILEG_ROW_INVALID_SEL & strfield
                    RaiseEvent InvalidSelection(strMsg)
                    Exit Sub
                End If
            Next
            RaiseEvent ValidationFinished()
            ' After validation passes, focus returns to leg 0's row. That row must be cached under
            ' MarketWatchId & cLMN & "0". Equity rows focus the equity symbol; other rows first
            ' select the first instrument name.
            If CType(mobjScriptAddControlCollection.Item(mintMarketWatchId.ToString & cLMN & "0"), ScriptAddControl).Market = MKT_EQUITY Then
                CType(mobjScriptAddControlCollection.Item(mintMarketWatchId.ToString & cLMN & "0"), ScriptAddControl).pEquityCombo.SetFocusToSymbol()
            Else
                CType(mobjScriptAddControlCollection.Item(mintMarketWatchId.ToString & cLMN & "0"), ScriptAddControl).pComboBoxS.SelectFirstInstrumentName()
                CType(mobjScriptAddControlCollection.Item(mintMarketWatchId.ToString & cLMN & "0"), ScriptAddControl).pComboBoxS.SetFocusToSymbol()
            End If

        End If

    End Sub
    Public Sub validateNReturn()
        Dim intRowNo As Integer = 0
        ' Unlike the Enter handler, this walks the panel's Controls, so the row numbers follow the
        ' panel order. Each child is cast to ScriptAddControl. BusinessLogic is reassigned to each
        ' row before its check.
        For Each objScriptAddControl As ScriptAddControl In Controls
            intRowNo = intRowNo + 1
            Dim strfield As String = String.Empty
            objScriptAddControl.BusinessLogic = mobjBusinessLogic
            If Not objScriptAddControl.ValidateValues(strfield) Then
                Dim strMsg As String
                strMsg = RW_MULTILEG_ROW & intRowNo & RW_MULTILEG_ROW_INVALID_SEL & strfield
                RaiseEvent InvalidSelection(strMsg)
                Exit Sub
            End If
        Next
        RaiseEvent ValidationFinished()
    End Sub
    Public Sub validateForOrdEntryNReturn(ByVal pstrF1F2 As String)
        Dim intRowNo As Integer = 0
        ' Same validation as validateNReturn, but success raises ValidationFinishedForOrderEntry
        ' with the caller's pstrF1F2 value.
        For Each objScriptAddControl As ScriptAddControl In Controls
            intRowNo = intRowNo + 1
            Dim strfield As String = String.Empty
            objScriptAddControl.BusinessLogic = mobjBusinessLogic
            If Not objScriptAddControl.ValidateValues(strfield) Then
                Dim strMsg As String
                strMsg = RW_MULTILEG_ROW & intRowNo & RW_MULTILEG_ROW_INVALID_SEL & strfield
                RaiseEvent InvalidSelection(strMsg)
                Exit Sub
            End If
        Next
        RaiseEvent ValidationFinishedForOrderEntry(pstrF1F2)
    End Sub
    Public Sub ClearControls(Optional ByVal pblnRemoveCntrls As Boolean = False)
        Try
            ' Errors while clearing the rows are caught here and ignored. The default-exchange
            ' reset below still runs after such an error.
            Try
                For Each objScriptAddControl As ScriptAddControl In mobjScriptAddControlCollection.Values
                    objScriptAddControl.ClearControls()
                Next
                ' Rows are only detached from the panel when asked. By default they stay visible
                ' with their entries cleared.
                If pblnRemoveCntrls = True Then
                    Me.Controls.Clear()
                End If
            Catch ex As Exception
            End Try
            ' When BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE is set, the cache is emptied and
            ' replaced. The next AddLegs then builds new rows with default exchanges instead of
            ' reusing the old ones.
            If OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE Then
                mobjScriptAddControlCollection.Clear()
                Instantiate()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reutrns the exchnage for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetExchange(ByVal pintLegId As String) As String
        ' The parameter is the full cache key, not a leg number. GetMarket and GetToken take it
        ' the same way.
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(pintLegId)
        Return objScriptAddControl.Exchange
    End Function

    ''' <summary>
    ''' Reutrns the Series for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSeries(ByVal pintLegId As Integer) As String
        ' This getter and the other Integer-parameter getters build the key from MarketWatchId and
        ' the leg number. For example, leg 2 on watch 7 looks up "7" & cLMN & "2".
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(mintMarketWatchId.ToString & cLMN & pintLegId.ToString)
        Return objScriptAddControl.Series

    End Function
    ''' <summary>
    ''' Returns the market for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMarket(ByVal pintLegId As String) As String
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(pintLegId)
        Return objScriptAddControl.Market

    End Function
    ''' <summary>
    ''' Reutrns the Symbol for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Function GetSymbol(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(mintMarketWatchId.ToString & cLMN & pintLegId.ToString)
        Return objScriptAddControl.Symbol

    End Function
    ''' <summary>
    ''' Reutrns the Instrument Name for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(mintMarketWatchId.ToString & cLMN & pintLegId.ToString)
        Return objScriptAddControl.InstrumentName

    End Function
    ''' <summary>
    ''' Reutrns the Exipiry date for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(mintMarketWatchId.ToString & cLMN & pintLegId.ToString)
        Return objScriptAddControl.ExipiryDate
    End Function
    ''' <summary>
    ''' Reutrns the Strike price for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(mintMarketWatchId.ToString & cLMN & pintLegId.ToString)
        Return objScriptAddControl.StrikePrice
    End Function
    ''' <summary>
    ''' Reutrns the Token for each leg
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetToken(ByVal pintLegId As String) As String
        Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(pintLegId)
        Return objScriptAddControl.Token
    End Function


    Public WriteOnly Property SetSymbol() As System.Collections.ArrayList
        Set(ByVal Value As System.Collections.ArrayList)
            ' Value(0) must be the row's full cache key and Value(1) the symbol to set.
            Dim objScriptAddControl As ScriptAddControl = mobjScriptAddControlCollection(Value(0))
            objScriptAddControl.Symbol = Value(1)
        End Set
    End Property
    ''' <summary>
    ''' Sends the data to tomcat in order to add the scripts contents in database
    ''' so as to be used by memory process
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub sendDataToTomcat()
        Dim arrLstName As System.Collections.ArrayList
        Dim arrLstValue As System.Collections.ArrayList
        Dim strMessageFromServer As String

        Try
            Dim index As Integer = 0
            Dim objRecordHelper As RecordHelper
            arrLstName = New System.Collections.ArrayList
            arrLstValue = New System.Collections.ArrayList
            strMessageFromServer = String.Empty
            ' Either a handler supplies the reply through GetInfoOnRowAdd, or the request is built
            ' here and sent directly.
            If IS_MORE_INFO_REQUIRED Then
                RaiseEvent GetInfoOnRowAdd(strMessageFromServer)
            Else
                ' The pair lists stay parallel. The first pair is ("rowcount", leg count),
                ' followed by twelve names and twelve values per leg and then two empty pairs. Two
                ' legs therefore give 1 + 24 + 2 = 27 entries in each array.
                arrLstName.Add(conRowCount)
                arrLstValue.Add(mintNumberOfLegs.ToString)
                For legNumber As Integer = 0 To mintNumberOfLegs - 1
                    ' The values are looked up by the full cache key, and the names are built from
                    ' the bare leg number.
                    Dim strControllerKey As String = mintMarketWatchId.ToString & cLMN & legNumber.ToString()
                    arrLstName.AddRange(GetNamesArray(legNumber))
                    arrLstValue.AddRange(GetValuesArray(strControllerKey))
                Next
                arrLstName.Add(String.Empty)
                arrLstValue.Add(String.Empty)
                arrLstName.Add(String.Empty)
                arrLstValue.Add(String.Empty)
                strMessageFromServer = GetDataFromServer(ADD_MULTILEG_SERVICE, CType(arrLstName.ToArray(GetType(String)), String()), CType(arrLstValue.ToArray(GetType(String)), String()), False, Nothing, False, String.Empty)
            End If

            If strMessageFromServer IsNot Nothing Then
                objRecordHelper = New RecordHelper(strMessageFromServer)
                ' Only record 0 of the reply is read. A status other than SUCCESS_FLAG raises
                ' ErrorOccured with the server's message text appended.
                If objRecordHelper.getField(index, enmField.FLDResponseStatus) <> SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured(ERR_SAVING_INSTRUMENT & objRecordHelper.getField(index, enmField.MsgText).ToString)
                Else
                    ' A MsgID above 1 is treated as the number of rows added. For example, "3"
                    ' raises AddMultipleRow with 3, while "1" or "0" raises AddRow.
                    If CDbl(objRecordHelper.getField(index, enmField.MsgID)) > 1 Then
                        RaiseEvent AddMultipleRow(strMessageFromServer, CType(objRecordHelper.getField(index, enmField.MsgID), Integer))
                    Else
                        RaiseEvent AddRow(strMessageFromServer)
                    End If
                End If
            End If
            ' Releases the global reference to the worker thread that SetData started, once the
            ' reply has been handled.
            If gThrdObject IsNot Nothing Then gThrdObject = Nothing
        Catch ex As Exception
            ' Any failure is rethrown with ERR_UNABLE_TO_SAVE_INSTRUMENT as the message and the
            ' original exception as its inner exception.
            Throw New Exception(ERR_UNABLE_TO_SAVE_INSTRUMENT, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Sets the visibility of the close button
    ''' </summary>
    ''' <param name="blnVisible">visibility flag default is true</param>
    ''' <remarks></remarks>
    Public Sub setCloseButton(ByVal blnVisible As Boolean)
        ' Applies the setting to every cached row, including rows that are not currently on the
        ' panel.
        For Each objScriptAddControl As ScriptAddControl In mobjScriptAddControlCollection.Values
            objScriptAddControl.setCloseButton(blnVisible)
        Next
    End Sub

    ''' <summary>
    ''' Send the Request to Server to Save the data
    ''' </summary>
    ''' <remarks></remarks>
    Public Function SetData() As Boolean
        ' The send runs on an STA worker thread, and the method returns True as soon as the thread
        ' starts, before any reply arrives. The events raised by sendDataToTomcat fire on that
        ' worker thread, so UI handlers have to marshal back to the form's thread.
        gThrdObject = New Threading.Thread(AddressOf SendDataOnWorker)
        gThrdObject.Name = THREAD_NAME_ADD_ARBITRAGE_WATCH
        gThrdObject.SetApartmentState(ApartmentState.STA)
        gThrdObject.Start()
        Return True
    End Function

    Private Sub SendDataOnWorker()
        Try
            sendDataToTomcat()
        Catch ex As Exception
            ' Exceptions from the send are turned into an ErrorOccured event carrying only the
            ' fixed message; the inner exception is not passed on.
            RaiseEvent ErrorOccured(ERR_UNABLE_TO_SAVE_INSTRUMENT)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the names of the data to be sent to Tomcat in Multi leg case 
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <remarks></remarks>
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As System.Collections.ArrayList
        ' Each Insert goes at the index equal to the list's current count, so the names come out
        ' in enum order. Each name is the enum name followed by the leg number, for example
        ' "TOKEN_NO1" and "LEG_NO1" for leg 1.
        Dim arrLstNames As New System.Collections.ArrayList
        arrLstNames.Insert(enmPrefixNames.CAPITAL_RECORD_NUMBER, enmPrefixNames.CAPITAL_RECORD_NUMBER.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.TOKEN_NO, enmPrefixNames.TOKEN_NO.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.INSTRUMENT_NAME, enmPrefixNames.INSTRUMENT_NAME.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.OPTION_TYPE, enmPrefixNames.OPTION_TYPE.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.STRIKE_PRICE, enmPrefixNames.STRIKE_PRICE.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.SCRIP_NAME, enmPrefixNames.SCRIP_NAME.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.SERIES, enmPrefixNames.SERIES.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.EXPIRY_DATE, enmPrefixNames.EXPIRY_DATE.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.CONTRACT_DESC, enmPrefixNames.CONTRACT_DESC.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.ROW_NUM, enmPrefixNames.ROW_NUM.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.LEG_NAME, enmPrefixNames.LEG_NAME.ToString & CStr(pintLegId))
        arrLstNames.Insert(enmPrefixNames.LEG_NO, enmPrefixNames.LEG_NO.ToString & CStr(pintLegId))
        Return arrLstNames
    End Function

    ''' <summary>
    ''' Returns the values of the data to be sent to Tomcat in Multi leg case 
    ''' </summary>
    ''' <param name="pintLegId"></param>
    ''' <remarks></remarks>
    Public Function GetValuesArray(ByVal pintLegId As String) As System.Collections.ArrayList
        Dim arrLstValues As New System.Collections.ArrayList
        Dim objScriptAddControl As ScriptAddControl
        ' In scrip-add mode 1 the first row on the panel is used whatever key is passed. Otherwise
        ' the parameter is the cache key.
        If gintScripAddMode = 1 Then
            For Each objScriptAddControl In Controls
                Exit For
            Next
        Else
            objScriptAddControl = mobjScriptAddControlCollection(pintLegId)
        End If
        Dim strExchangeId As String = String.Empty
        Dim strMarketId As String = String.Empty
        ' The exchange and market ids come from the global gobjBusinessLogic, not from this
        ' control's BussinessLogic.
        strExchangeId = gobjBusinessLogic.GetExchangeId(objScriptAddControl.Exchange.ToString)
        strMarketId = gobjBusinessLogic.GetMarketId(objScriptAddControl.Market.ToString)
        ' The values are paired with GetNamesArray by position, not by what the enum names say.
        ' The slot named TOKEN_NO carries the market id, INSTRUMENT_NAME carries the exchange id
        ' and OPTION_TYPE carries the token.
        arrLstValues.Insert(enmPrefixNames.CAPITAL_RECORD_NUMBER, mintMarketWatchId.ToString()) ' Market Watch Id
        arrLstValues.Insert(enmPrefixNames.TOKEN_NO, strMarketId)  ' Market Id
        arrLstValues.Insert(enmPrefixNames.INSTRUMENT_NAME, strExchangeId) ' Exchange Id
        arrLstValues.Insert(enmPrefixNames.OPTION_TYPE, objScriptAddControl.Token.ToString()) ' Token

        ' The STRIKE_PRICE slot carries the symbol, taken from the picker that matches the leg's
        ' market id: repo, SLB, equity/EGR, or otherwise the scrip combo.
        If (strMarketId = MKT_REPO_VALUE) Then
            arrLstValues.Insert(enmPrefixNames.STRIKE_PRICE, objScriptAddControl.pRepoControl.Symbol)
        ElseIf (strMarketId = MKT_SLB_VALUE) Then
            arrLstValues.Insert(enmPrefixNames.STRIKE_PRICE, objScriptAddControl.pComboBoxSLB.Symbol)
        ElseIf strMarketId = MKT_EQUITY_VALUE OrElse strMarketId = MKT_EGR_VALUE Then
            arrLstValues.Insert(enmPrefixNames.STRIKE_PRICE, objScriptAddControl.pEquityCombo.Symbol)
        Else
            arrLstValues.Insert(enmPrefixNames.STRIKE_PRICE, objScriptAddControl.pComboBoxS.Symbol())
        End If

        ' Fills this control's scratch properties per market. Equity and EGR legs blank the
        ' contract fields but leave Symbol and ExipiryDateLong as they were. The repo, SLB and
        ' other branches blank the equity combo's series, so only equity and EGR legs send a
        ' series from that combo.
        If strMarketId = MKT_EQUITY_VALUE OrElse strMarketId = MKT_EGR_VALUE Then
            InstrumentName = String.Empty
            ExipiryDate = String.Empty
            StrikePrice = String.Empty
            OptionType = String.Empty
        ElseIf (strMarketId = MKT_REPO_VALUE) Then
            InstrumentName = String.Empty
            ExipiryDate = objScriptAddControl.pRepoControl.MaturityDate
            StrikePrice = String.Empty
            OptionType = String.Empty
            ExipiryDateLong = 0
            ExipiryDate = objScriptAddControl.pRepoControl.MaturityDate
            Symbol = objScriptAddControl.pRepoControl.Symbol
            objScriptAddControl.pEquityCombo.Series = String.Empty
        ElseIf (strMarketId = MKT_SLB_VALUE) Then
            InstrumentName = objScriptAddControl.pComboBoxSLB.InstrumentName
            ExipiryDate = objScriptAddControl.pComboBoxSLB.ExpiryDate
            StrikePrice = String.Empty
            OptionType = String.Empty
            ExipiryDateLong = 0
            ExipiryDate = objScriptAddControl.pComboBoxSLB.ExpiryDate
            Symbol = objScriptAddControl.pComboBoxSLB.Symbol
            objScriptAddControl.pEquityCombo.Series = String.Empty
        Else
            InstrumentName = objScriptAddControl.pComboBoxS.InstrumentName
            ExipiryDate = objScriptAddControl.pComboBoxS.ExpiryDate
            OptionType = objScriptAddControl.pComboBoxS.OptionType
            StrikePrice = objScriptAddControl.StrikePrice
            ExipiryDate = objScriptAddControl.pComboBoxS.ExpiryDate
            Symbol = objScriptAddControl.pComboBoxS.Symbol
            objScriptAddControl.pEquityCombo.Series = String.Empty
        End If
        ' Each Insert needs the list to already hold exactly as many entries as its index. So
        ' these five values follow one another in the slots SCRIP_NAME to ROW_NUM, and skipping
        ' one makes the next Insert throw.
        If CType(objScriptAddControl.CmbContractType(), ComboBox).Text.Trim = CONTRACT_INDEX Then
            ' Index contracts send SERIES_VALUE as the series and convert expiry and strike with
            ' the fixed code 200 instead of the leg's market id.
            If Series IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.SCRIP_NAME, SERIES_VALUE)
            If InstrumentName IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.SERIES, InstrumentName.ToString())
            If ExipiryDate IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.EXPIRY_DATE, Me.BussinessLogic.ScriptDetails.GetLongExpiryDateForScript(strExchangeId, ExipiryDate.ToString(), CStr(200)))
            If StrikePrice IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.CONTRACT_DESC, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice.ToString(), 200))
            If OptionType IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.ROW_NUM, OptionType.ToString())
        Else

            If Series IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.SCRIP_NAME, objScriptAddControl.pEquityCombo.Series.ToString)
            If InstrumentName IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.SERIES, InstrumentName.ToString())
            If ExipiryDate IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.EXPIRY_DATE, Me.BussinessLogic.ScriptDetails.GetLongExpiryDateForScript(strExchangeId, ExipiryDate.ToString(), strMarketId))
            ' Outside the index branch, the strike conversion needs the market id to be numeric
            ' because of CInt.
            If StrikePrice IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.CONTRACT_DESC, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice.ToString(), CInt(strMarketId)))
            If OptionType IsNot Nothing Then arrLstValues.Insert(enmPrefixNames.ROW_NUM, OptionType.ToString())
        End If

        ' The LEG_NAME slot carries this control's RowNo, and the LEG_NO slot carries the row's
        ' own LegID.
        arrLstValues.Insert(enmPrefixNames.LEG_NAME, mintRowNo.ToString()) ' Row No
        arrLstValues.Insert(enmPrefixNames.LEG_NO, objScriptAddControl.LegID.ToString()) ' Leg No
        Return arrLstValues
    End Function

    Private Sub ScripAddMultiLeggedDummy_SetRowNumber(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent SetRowNumber()
        ' Simulates an Enter press, so every row is validated and focus moves to leg 0 right after
        ' SetRowNumber fires.
        ScriptAddMultiLeggedControl_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' Focus is handed to the first row on the panel; nothing happens when there are no rows.
        If Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hiding the control clears every row's entries.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible = False Then
            ClearControls()
        Else
            ' Becoming visible raises ScripSearchControlVisible.
            RaiseEvent ScripSearchControlVisible()
        End If
    End Sub

End Class

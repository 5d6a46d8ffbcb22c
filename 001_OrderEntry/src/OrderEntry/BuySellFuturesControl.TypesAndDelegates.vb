' Picks a default price for a futures order from live market-watch quotes and defines the nested
' types and callback signatures the order-entry control uses. GetPrice reads the side, token,
' exchange and market from the order held in mobjOEFutureBuySell, tries quote sources in a fixed
' order, and writes the first positive value back into that same object's Price.
' ChangedOrderDetails copies an order's editable fields into read-only strings. The enums fix
' numeric codes for modes, entry states, grid columns and parameter positions.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Reflection

Imports Constants
Imports InvokeControlMethods
Imports Constants.OrderEntry
Imports Utilities
Imports OrderEntry.BuySellControlBase
Imports System.Windows
Imports System.Windows.Controls
Imports OrderGeneration
Imports Infrastructure
Imports InvokeWindows
Imports GUI

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase

        ''' <summary>
        ''' The order that GetPrice both reads from and writes to; it must be set before GetPrice
        ''' runs, or the dereference throws and the catch only logs.
        ''' </summary>
        Private mobjOEFutureBuySell As DerivativesOrderEntry

#Region "Public Methods"
        ''' <summary>
        ''' Fills Price from the first quote above zero, trying the opposite side of the book first,
        ''' then the same side, then last traded price, then close. For example, a buy with ask 0,
        ''' bid 101.5 and LTP 102 gets "101.5". If no source is positive, Price becomes "0".
        ''' </summary>
        Public Sub GetPrice()
            Dim dblWealthPrice As Double = 0
            Try
                ' Only a match with the upper-cased BUY constant takes this branch; every other
                ' indicator value, including empty, is priced as a sell.
                If mobjOEFutureBuySell.BuySellIndicator = Constants.General.BUY.ToUpper Then
                    ' Each source is looked up twice, once to test and once to read. CDbl throws
                    ' on a non-numeric result, which ends the method through the catch below.
                    If CDbl(MarketWatchHashTable.GetAskPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetAskPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    ElseIf CDbl(MarketWatchHashTable.GetBidPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetBidPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    ElseIf CDbl(MarketWatchHashTable.GetLTPFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then 'BugID:48016
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetLTPFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    ElseIf CDbl(MarketWatchHashTable.GetClosePriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then 'BugID:78910
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetClosePriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    End If
                    ' Price is stored as a string, so callers get "0" rather than an empty value
                    ' when nothing qualified.
                    mobjOEFutureBuySell.Price = CStr(dblWealthPrice)
                Else
                    ' Sell side mirrors the buy chain with bid and ask swapped: bid, then ask,
                    ' then LTP, then close.
                    If CDbl(MarketWatchHashTable.GetBidPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetBidPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    ElseIf CDbl(MarketWatchHashTable.GetAskPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetAskPriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    ElseIf CDbl(MarketWatchHashTable.GetLTPFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetLTPFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    ElseIf CDbl(MarketWatchHashTable.GetClosePriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID))) > 0 Then
                        dblWealthPrice = CDbl(MarketWatchHashTable.GetClosePriceFromHash(CStr(mobjOEFutureBuySell.Token), CStr(mobjOEFutureBuySell.ExchangeID), CStr(mobjOEFutureBuySell.MarketID)))
                    End If
                    mobjOEFutureBuySell.Price = CStr(dblWealthPrice)
                End If
            Catch objException As Exception
                ' The method name and message are joined with no separator. Any exception before
                ' the assignment leaves Price at its previous value.
                Logger.WriteLog(MethodBase.GetCurrentMethod().Name() + objException.Message.ToString)
            End Try
        End Sub
#End Region

#Region "Structures"
        ''' <summary>
        ''' Snapshot of an order's editable fields taken at construction, so later changes to the
        ''' source order do not alter it. All values are strings, including volume and prices.
        ''' </summary>
        Public Structure ChangedOrderDetails
            Private mstrVolume As String
            Private mstrPrice As String
            Private mstrorderType As String
            Private mstrdisclosedVol As String
            Private mstrtriggerPrice As String
            Private mstrgoodtilldate As String
            Private mstrgoodtillcancel As String
            Private mstrmode As String
            Private mstrexch As String

            ''' <summary>
            ''' A Nothing argument leaves every field at its default, so every property then returns
            ''' Nothing.
            ''' </summary>
            Public Sub New(ByVal pobjOrderEntry As DerivativesOrderEntry)
                If Not pobjOrderEntry Is Nothing Then
                    mstrVolume = pobjOrderEntry.Volume
                    mstrPrice = pobjOrderEntry.Price
                    ' The OrderType property is filled from BookType, not from a field named
                    ' OrderType.
                    mstrorderType = pobjOrderEntry.BookType
                    mstrdisclosedVol = pobjOrderEntry.DisclosedVolume
                    mstrtriggerPrice = pobjOrderEntry.TriggerPrice
                    mstrgoodtilldate = pobjOrderEntry.GoodTillDate
                    mstrgoodtillcancel = pobjOrderEntry.GoodTillCancel
                    mstrmode = CStr(pobjOrderEntry.Mode)
                    mstrexch = pobjOrderEntry.Exchange
                End If
            End Sub
            Public ReadOnly Property Mode() As String
                Get
                    Return mstrmode
                End Get
            End Property
            Public ReadOnly Property Exch() As String
                Get
                    Return mstrexch
                End Get
            End Property
            Public ReadOnly Property Volume() As String
                Get
                    Return mstrVolume
                End Get
            End Property
            Public ReadOnly Property Price() As String
                Get
                    Return mstrPrice
                End Get
            End Property
            Public ReadOnly Property OrderType() As String
                Get
                    Return mstrorderType
                End Get
            End Property
            Public ReadOnly Property DisclosedVolume() As String
                Get
                    Return mstrdisclosedVol
                End Get
            End Property
            Public ReadOnly Property TriggerPrice() As String
                Get
                    Return mstrtriggerPrice
                End Get
            End Property
            Public ReadOnly Property GoodTillDate() As String
                Get
                    Return mstrgoodtilldate
                End Get
            End Property
            Public ReadOnly Property GoodTillCancel() As String
                Get
                    Return mstrgoodtillcancel
                End Get
            End Property
        End Structure
#End Region

#Region "Enums"
        Public Enum MODES
            ''' <summary>
            ''' None is 0, so an unassigned MODES variable reads as None.
            ''' </summary>
            None
            Add
            Edit
            Arbitrage
        End Enum

        Public Enum ORDER_ENTRY_STATE
            ''' <summary>
            ''' Numbering starts at 1, making SendForConfirmation 2; a default-initialized value of
            ''' 0 matches neither member.
            ''' </summary>
            ValidationRequired = 1
            SendForConfirmation
        End Enum

        ''' <summary>
        ''' Members map to 0 through 15 in declaration order, so Column5 has the value 5.
        ''' </summary>
        Private Enum OrderColumn
            Column0
            Column1
            Column2
            Column3
            Column4
            Column5
            Column6
            Column7
            Column8
            Column9
            Column10
            Column11
            Column12
            Column13
            Column14
            Column15
        End Enum
#End Region

#Region "Delegates"
        ''' <summary>
        ''' Receives the order's values as a string array.
        ''' </summary>
        Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues As String())
        ''' <summary>
        ''' Passes the key that triggered the save, as a Windows Forms Keys value.
        ''' </summary>
        Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As System.Windows.Forms.Keys)
        ''' <summary>
        ''' Passes a message together with the buy or sell indicator it applies to.
        ''' </summary>
        Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        Public Delegate Sub SetFocusToOrderBookEventHandler()
        ''' <summary>
        ''' Takes a single text argument; being private, it is only usable inside this class.
        ''' </summary>
        Private Delegate Sub SetTextCallback(ByVal pstrText As String)
#End Region

        ''' <summary>
        ''' Members take values 0 through 31 in declaration order, so inserting or reordering a
        ''' member changes the numeric value of every member after it.
        ''' </summary>
        Public Enum FNOBuySellParameters
            Token
            NseToken
            Destination
            Market
            InstrumentType
            Symbol
            ExpiryDate
            StrikePrice
            OptionType
            Volume
            Price
            TriggerPrice
            GoodTillDate
            VolumeRemaining
            BuySellIndicator
            UserId
            LoginId
            BackOfficeId
            GoodTillCancel
            IOC
            ProClientIndicator
            ParticipantCode
            TransactionCode
            OrderId
            OrderNumber
            Source
            RowState
            OrderType
            ClientType
            Settlor
            DisclosedVolume
            UserRemarks
        End Enum
        'shifted from CashOrderEntrycontrol.xaml.vb
        Public Structure structCPCode
            ''' <summary>
            ''' Plain public fields with no validation. ExchangeID and Market are both 32-bit
            ''' integers, while the two codes are strings.
            ''' </summary>
            Public CPCode As String
            Public BackOfficeID As String
            Public ExchangeID As Int32
            Public Market As Integer
        End Structure
    End Class
End Namespace

' Turns one split trade message into a single delimited output string. SetTradeMessage must run
' first: it copies chosen array fields into the instance fields, and only does so when the message
' type is a trade confirmation or an on-stop notification. The public GetMessage then reads those
' fields and picks a layout by message type. It uses the shared GetMessage for the type label,
' BuildSymbol for the symbol segment and cExchangeString for the exchange name. A rejected message
' leaves the fields from the previous call in place, so one instance carries state between
' messages.
#Region ".NET Imports"
Imports System.Text
Imports Utilities
Imports Utilities.LocalDbUtilitySQL

#End Region

Namespace ZALRORO

Public Class TradeMessageProcessor

#Region "Enumerations"

	Private Enum TradeExchange
		NYSE = 1
		LSE = 2
		EEX = 3
		IEP = 4
		UNDEFINED_EXCHANGE = -1
	End Enum

	Private Enum TradeMsgType
		ORDER = 1
		QUOTE = 2
		MOOSEL = 3
		MOOINDEXFUTURES = 4
	End Enum

#End Region

#Region "New Logic"

	'Message Number  
	Private mlngMsgNumber As Long
	''' <summary>
	''' Kept as a number and turned back into text every time the exchange name is written; the
	''' trade confirmation layout writes it three times.
	''' </summary>
	Private mintExchange As Integer
	Private mlngUpdateTimeNSec As Long

	'Symbol
	Private mstrInstrumentID As String
	Private mstrSymbol As String
	Private mstrUnderlyingAssetSymbol As String
	Private mstrISIN As String
	Private mlngMessageType As Long
	Private mdblPrice As Double
	Private mlngQuantity As Long
	Private mstrTransactionTime As String

	'Order Details
	Private mlngClientOrdID As Long
	Private mlngNewOrdID As Long
	Private mlngOrigOrdID As Long

	'Transaction notes
	Private mstrTransactionNotes As String

	'Trade ID
	Private mintTradeID As Integer

	Private mintOrderType As Integer
	Private mstrSecurityID As String
	Private mstrUnderlyingAssetSecurityID As String
	Private mstrUnderlyingSecurityID As String
	Private mstrUnderlyingISIN As String
	''' <summary>
	''' Blank input becomes 0 here, because SetTradeMessage replaces an empty field with "0" before
	''' parsing.
	''' </summary>
	Private mlngExpirationDate As Long
	Private mlngLastTradingDay As Long
	Private mstrStrategy As String

	Private mstrAccount As String
	Private mstrInstrumentType As String

	Private mstrExpirationTime As String

	''' <summary>
	''' Lookup of trade-ID labels indexed directly by mintTradeID, so only IDs 0 to 4 are valid.
	''' </summary>
	Private mastrMessageTypes As String()

#End Region

#Region "Constructor"

	Public Sub New()
		' Index 0 is PipeMessages.Empty, 1 is the order-ID label, 2 is the trade-ID label, and 3
		' and 4 are String.Empty. GetMessage looks up the trade ID here, so any ID above 4 or
		' below 0 makes it throw IndexOutOfRangeException.
		mastrMessageTypes = New String() {PipeMessages.Empty, ZALROROResources.OrderMessageTypeOrderID, ZALROROResources.OrderMessageTypeTradeID, String.Empty, String.Empty}
	End Sub

#End Region

#Region "Message Setter"

	''' <summary>
	''' The caller's array must have at least 52 elements, since index 51 is read. Numeric fields go
	''' through CDbl, CInt, CLng or Long.Parse, so non-numeric text throws.
	''' </summary>
	Public Sub SetTradeMessage(ByVal pstrTradeMsgArr As String())

		' Field 19 holds the message type. Any other value leaves every field untouched, so
		' GetMessage would rebuild the previous message. Because Or does not short-circuit, both
		' conversions run and a bad field 19 throws either way.
		If CDbl(pstrTradeMsgArr(19)) = Constants.StockConstants.TRADE_CONFIRMATION Or CDbl(pstrTradeMsgArr(19)) = Constants.StockConstants.ON_STOP_NOTIFICATION Then
			mintTradeID = CInt(GetStringValue(pstrTradeMsgArr(24)))

			'Quote Fields
			mintExchange = CInt(GetStringValue(pstrTradeMsgArr(2)))
			mintOrderType = CInt(GetStringValue(pstrTradeMsgArr(4)))
			mstrInstrumentID = GetStringValue(pstrTradeMsgArr(10))
			mstrSymbol = GetStringValue(pstrTradeMsgArr(11))
			mstrUnderlyingAssetSymbol = GetStringValue(pstrTradeMsgArr(12))
			' A blank expiry field is overwritten with "0" in the caller's own array, because the
			' array reference is shared. Long.Parse then yields 0 rather than failing.
			If GetStringValue(pstrTradeMsgArr(13)) = PipeMessages.Empty Then pstrTradeMsgArr(13) = "0"
			mlngExpirationDate = Long.Parse(GetStringValue(pstrTradeMsgArr(13)))
			mstrUnderlyingAssetSecurityID = GetStringValue(pstrTradeMsgArr(15))
			If GetStringValue(pstrTradeMsgArr(14)) = PipeMessages.Empty Then pstrTradeMsgArr(14) = "0"
			If GetStringValue(pstrTradeMsgArr(14)) = PipeMessages.Empty Then pstrTradeMsgArr(14) = "0"
			mlngLastTradingDay = Long.Parse(GetStringValue(pstrTradeMsgArr(14)))
			mstrISIN = GetStringValue(pstrTradeMsgArr(39))
			mstrExpirationTime = GetStringValue(pstrTradeMsgArr(22))

			'Trade Fields
			mstrTransactionTime = GetStringValue(pstrTradeMsgArr(22))
			mlngMsgNumber = CLng(GetStringValue(pstrTradeMsgArr(1)))
			mlngMessageType = CLng(GetStringValue(pstrTradeMsgArr(19)))
			mstrAccount = GetStringValue(pstrTradeMsgArr(23))
			mlngQuantity = CLng(GetStringValue(pstrTradeMsgArr(25)))
			mlngOrigOrdID = CLng(GetStringValue(pstrTradeMsgArr(34)))
			mlngClientOrdID = CLng(GetStringValue(pstrTradeMsgArr(30)))

			'Price will be passed in majors
			If pstrTradeMsgArr(3) = Constants.General.MKT_CURRENCY_VALUE Then
				' Field 3 is compared with MKT_CURRENCY_VALUE. On a match the price is formatted
				' with 4 as the precision argument, otherwise with 2. The result is converted back
				' to Double, so GetMessage appends it in Double's default text form.
				mdblPrice = CDbl(GetFormattedValue(pstrTradeMsgArr(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4, PipeMessages.Empty))
			Else
				mdblPrice = CDbl(GetFormattedValue(pstrTradeMsgArr(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2, PipeMessages.Empty))
			End If

			mstrTransactionNotes = GetStringValue(pstrTradeMsgArr(27))
			mstrStrategy = GetStringValue(pstrTradeMsgArr(35))
			mstrUnderlyingISIN = GetStringValue(pstrTradeMsgArr(51))
			mstrUnderlyingSecurityID = GetStringValue(pstrTradeMsgArr(51))

		End If

	End Sub

#End Region

#Region "Public Methods"

	''' <summary>
	''' The result depends on mlngMessageType. Each branch writes a fixed sequence of delimiter
	''' constants and field values, and an unknown type returns PipeMessages.Empty.
	''' </summary>
	Public Function [GetMessage]() As String

		Dim objMessageBuilder As New StringBuilder


		' The trade confirmation layout writes the exchange and trade-ID label twice. It marks the
		' underlying security ID with DELIMITER_VAR_005, where the other layouts use
		' DELIMITER_VAR_020.
		If mlngMessageType = Constants.StockConstants.TRADE_CONFIRMATION Then		' Trade Confirmation

			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_038)
			objMessageBuilder.Append(GetMessage(mlngMessageType))
			objMessageBuilder.Append(Constants.General.DELIMITER_FIELD)

			' Throws when mintTradeID is outside 0 to 4; see the constructor.
			objMessageBuilder.Append(mastrMessageTypes(mintTradeID))

			objMessageBuilder.Append(Constants.General.DELIMITER_FIELD)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_006)
			objMessageBuilder.Append(BuildSymbol)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_023)
			objMessageBuilder.Append(mlngQuantity)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_044)
			objMessageBuilder.Append(mdblPrice)
			objMessageBuilder.Append(Constants.General.DELIMITER_FIELD)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_039)
			objMessageBuilder.Append(mstrExpirationTime)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_033)
			objMessageBuilder.Append(mstrTransactionTime)
			objMessageBuilder.Append(Constants.General.DELIMITER_FIELD)

			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))

			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_015)
			objMessageBuilder.Append(mstrAccount)
			objMessageBuilder.Append(Constants.General.DELIMITER_FIELD)

			objMessageBuilder.Append(mastrMessageTypes(mintTradeID))

			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_017)
			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_062)
			objMessageBuilder.Append(mstrTransactionNotes)

			' Null, empty and whitespace-only IDs all skip both the delimiter and the value, so no
			' empty tagged segment is written.
			If Not mstrUnderlyingSecurityID Is Nothing Then
				If mstrUnderlyingSecurityID.Trim.Length > 0 Then
					objMessageBuilder.Append(Constants.General.DELIMITER_VAR_005)
					objMessageBuilder.Append(mstrUnderlyingSecurityID)
				End If
			End If

			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_012)
			objMessageBuilder.Append(mlngOrigOrdID)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_014)
			objMessageBuilder.Append(mlngClientOrdID)

			Return objMessageBuilder.ToString

		ElseIf mlngMessageType = Constants.StockConstants.ON_STOP_NOTIFICATION Then		' onstop notification

			' Here the exchange and notes come before the symbol, quantity and price, with no
			' DELIMITER_FIELD between them. The transaction time is tagged with DELIMITER_VAR_034.
			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_038)

			objMessageBuilder.Append(GetMessage(mlngMessageType))
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_038)

			objMessageBuilder.Append(mastrMessageTypes(mintTradeID)) ' For OnStop Notification

			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_038)

			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))
				objMessageBuilder.Append(Constants.General.DELIMITER_VAR_062)
				objMessageBuilder.Append(mstrTransactionNotes)

				If Not mstrUnderlyingSecurityID Is Nothing Then
					If mstrUnderlyingSecurityID.Trim.Length > 0 Then
						objMessageBuilder.Append(Constants.General.DELIMITER_VAR_020)
						objMessageBuilder.Append(mstrUnderlyingSecurityID)
					End If
				End If
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_006)
			objMessageBuilder.Append(BuildSymbol)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_023)
			objMessageBuilder.Append(mlngQuantity)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_044)
			objMessageBuilder.Append(mdblPrice)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_039)
			objMessageBuilder.Append(mstrExpirationTime)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_034)
			objMessageBuilder.Append(mstrTransactionTime)

			Return objMessageBuilder.ToString

		ElseIf mlngMessageType = 1111 Then

			' Same order as the on-stop layout, except that DELIMITER_FIELD follows the type
			' label. Expiration and transaction time are tagged with DELIMITER_VAR_066 and
			' DELIMITER_VAR_031.
			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_038)
			objMessageBuilder.Append(GetMessage(mlngMessageType))
			objMessageBuilder.Append(Constants.General.DELIMITER_FIELD)

			objMessageBuilder.Append(mastrMessageTypes(mintTradeID))

			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_038)
			objMessageBuilder.Append(cExchangeString.GetExchangeString(mintExchange.ToString))
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_062)
			objMessageBuilder.Append(mstrTransactionNotes)

			If Not mstrUnderlyingSecurityID Is Nothing Then
				If mstrUnderlyingSecurityID.Trim.Length > 0 Then
					objMessageBuilder.Append(Constants.General.DELIMITER_VAR_020)
					objMessageBuilder.Append(mstrUnderlyingSecurityID)
				End If
			End If

			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_006)
			objMessageBuilder.Append(BuildSymbol)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_023)
			objMessageBuilder.Append(mlngQuantity)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_044)
			objMessageBuilder.Append(mdblPrice)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_066)
			objMessageBuilder.Append(mstrExpirationTime)
			objMessageBuilder.Append(Constants.General.DELIMITER_VAR_031)
			objMessageBuilder.Append(mstrTransactionTime)

			Return objMessageBuilder.ToString

		Else
			Return PipeMessages.Empty

		End If

	End Function

#End Region

#Region "Private Methods"

	''' <summary>
	''' Maps a message type to its resource label and returns PipeMessages.Empty for any other type.
	''' The branch values match the public GetMessage branches.
	''' </summary>
	Private Shared Function [GetMessage](ByVal plngMessageType As Long) As String

		Select Case plngMessageType

			Case Constants.StockConstants.TRADE_CONFIRMATION
				Return (ZALROROResources.MessageTypeTradeConfirm)

			Case Constants.StockConstants.ON_STOP_NOTIFICATION
				Return (ZALROROResources.MessageTypeOnStopNotification)

			Case 1111
				Return (ZALROROResources.MessageTypeForLSE)

			Case Else
				Return (PipeMessages.Empty)

		End Select

	End Function

	''' <summary>
	''' Every part is joined with ZALROROResources.CommaSeparator. The parts used depend on
	''' mintOrderType.
	''' </summary>
	Private Function BuildSymbol() As String
		Dim strSymbol As String

		' For order type 1, the symbol is followed by the underlying asset symbol only when that
		' symbol is not PipeMessages.Empty. None of the later date or ID parts are added.
		If mintOrderType = 1 Then
			If mstrUnderlyingAssetSymbol <> PipeMessages.Empty Then
				strSymbol = mstrSymbol & ZALROROResources.CommaSeparator & mstrUnderlyingAssetSymbol
			Else
				strSymbol = mstrSymbol
			End If
			Return strSymbol
		End If

		' The other order types always start with instrument ID then symbol. The expiration date
		' is added only when GetStringDate returns something other than PipeMessages.Empty.
		strSymbol = mstrInstrumentID & ZALROROResources.CommaSeparator & mstrSymbol

		If GetStringDate(mlngExpirationDate) <> PipeMessages.Empty Then
			strSymbol += (ZALROROResources.CommaSeparator & GetStringDate(mlngExpirationDate))

		End If

		' Zero means none here. A blank field 14 was parsed as 0, so no last-trading-day part is
		' added, and negative values are skipped too.
		If mlngLastTradingDay > 0 Then
			strSymbol += (ZALROROResources.CommaSeparator & mlngLastTradingDay)
		End If

		' Appended last, so it always follows any date parts in the symbol.
		If mstrUnderlyingAssetSecurityID <> PipeMessages.Empty Then
			strSymbol += (ZALROROResources.CommaSeparator & mstrUnderlyingAssetSecurityID)
		End If

		Return strSymbol

	End Function

#End Region

End Class

End Namespace

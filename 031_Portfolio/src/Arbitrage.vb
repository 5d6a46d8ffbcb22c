' Wraps server requests for arbitrage portfolios, their detail lines, and transaction and price
' listings, and turns each reply into a RecordSplitter.RecordHelper. Portfolio holds the shared
' data fetcher and a pair of parallel name and value lists. Derived classes clear those lists,
' fill them and then call getRecordHelper with a request name, while shared methods build their
' own lists and call getRecordHelperShared. Both helpers treat record 0 of the reply as a status
' row and raise its message when its first field is a positive number. The fetcher must be
' assigned through GetDataForStocks before any request is made.
Option Strict On
Option Explicit On

Imports DataForStocks.GetDataForStocks
Imports RecordSplitter.RecordHelper
Imports GUI

Imports System.Runtime.InteropServices

''' <summary>
''' Base for the request classes. The two ArrayLists are instance state, so each request method
''' clears them first; otherwise parameters left over from an earlier call on the same object would
''' be sent again.
''' </summary>
Public Class Portfolio
    Protected mstrParamNames As New ArrayList
    Protected mstrParamValues As New ArrayList
    ''' <summary>
    ''' Shared by every instance and by the shared methods. It stays Nothing until the
    ''' GetDataForStocks property is set.
    ''' </summary>
    Protected Shared mobjGetDataForStocks As DataForStocks.GetDataForStocks

    Public Shared WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps names and values aligned by position, so entry i of the names is sent with entry i of
    ''' the values.
    ''' </summary>
    Protected Sub AddParamerer(ByVal pstrName As String, ByVal pstrValues As String)
        mstrParamNames.Add(pstrName)
        mstrParamValues.Add(pstrValues)
    End Sub

    Protected Sub ClearParamerer()
        mstrParamNames.Clear()
        mstrParamValues.Clear()
    End Sub

    ''' <summary>
    ''' Sends the current parameter lists to the request named by pstrURL, with each item converted
    ''' by CStr, and parses the reply. Record 0 is a status row: if its field 0 converts to a number
    ''' above zero, field 1 becomes the exception message. A field 0 that cannot convert to Int16
    ''' also throws. For example, a reply whose first field is "0" passes, while "3" throws with the
    ''' text beside it.
    ''' </summary>
    Protected Function getRecordHelper(ByVal pstrURL As String) As RecordSplitter.RecordHelper
        Dim lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            lstrData = mobjGetDataForStocks.GetDataFromServer(pstrURL, Array.ConvertAll(mstrParamNames.ToArray, Function(v) CStr(v)), Array.ConvertAll(mstrParamValues.ToArray, Function(v) CStr(v)), False, Nothing)
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                Throw New Exception(lobjRecordHelper.getField(0, 1))
            End If
            Return lobjRecordHelper
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Handles the reply the same way as getRecordHelper but takes caller-supplied lists instead of
    ''' instance state. Pass both lists or neither, because only the case where both are Nothing
    ''' skips the ToArray calls.
    ''' </summary>
    Protected Shared Function getRecordHelperShared(ByVal pstrURL As String, Optional ByVal pParamNamesList As ArrayList = Nothing, Optional ByVal pParamValuesList As ArrayList = Nothing) As RecordSplitter.RecordHelper


        Dim lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            If pParamNamesList Is Nothing And pParamValuesList Is Nothing Then
                lstrData = mobjGetDataForStocks.GetDataFromServer(pstrURL, Nothing, Nothing, False, Nothing)
            Else
                lstrData = mobjGetDataForStocks.GetDataFromServer(pstrURL, Array.ConvertAll(pParamNamesList.ToArray, Function(v) CStr(v)), Array.ConvertAll(pParamValuesList.ToArray, Function(v) CStr(v)), False, Nothing)
            End If

            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                Throw New Exception(lobjRecordHelper.getField(0, 1))
            End If
            Return lobjRecordHelper
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
''' <summary>
''' One portfolio row, either created locally for Add or rebuilt from a list reply. Combo boxes show
''' it through its Name property.
''' </summary>
Public Class ArbitragePortfolio
    Inherits Portfolio

    ''' <summary>
    ''' Holds the last reply from Add or Delete.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    Public mintID As Integer
    Dim mstrName As String
    Dim mintFutureLeg As Integer
    Dim mintRowState As Integer
    ''' <summary>
    ''' These three are parameter names sent to the server; the three constants below are request
    ''' names.
    ''' </summary>
    Private Const ClassID As String = "APID"
    Private Const ClassName As String = "APNAME"
    Private Const ClassFutureLeg As String = "APFUTURELEG"
    Private Const ADD_ARBITRAGE_PORTFOLIO As String = "AddArbitragePortfolio"
    Private Const DELETE_ARBITRAGE_PORTFOLIO As String = "DeleteArbitragePortfolio"
    Private Const LIST_ARBITRAGE_PORTFOLIO As String = "ListArbitragePortfolio"

    Public Const CHECK_WEIGHTAGE As String = "checkWeightage"
    Public Const DISPLAY_MEMBER As String = "Name"

    ''' <summary>
    ''' Constructor for a new portfolio that is not yet saved; the id stays 0 until Add fills it
    ''' from the server reply. A blank or all-space name, or a negative future leg, throws.
    ''' </summary>
    Public Sub New(ByVal pstrName As String, ByVal pintFutureLeg As Integer)
        If pstrName.Trim = EMPTY_STRING Then
            Throw New Exception(NAME_CANNOT_BE_EMPTY)
        End If
        If pintFutureLeg < 0 Then
            Throw New Exception(FUTURE_LEG_NOT_SELECTED)
        End If
        mstrName = pstrName
        mintFutureLeg = pintFutureLeg
    End Sub

    ''' <summary>
    ''' Constructor used when rows are read back by ListShared. Negative ids are rejected and 0 is
    ''' accepted; the row state defaults to 0 when omitted.
    ''' </summary>
    Public Sub New(ByVal pintId As Integer, ByVal pstrName As String, ByVal pintFutureLeg As Integer, Optional ByVal pintRowState As Integer = 0)
        If pintId < 0 Then
            Throw New Exception(ID_SHOULD_BE_ONE_OR_GREATER)
        End If
        If pstrName.Trim = EMPTY_STRING Then
            Throw New Exception(NAME_CANNOT_BE_EMPTY)
        End If
        If pintFutureLeg < 0 Then
            Throw New Exception(FUTURE_LEG_NOT_SELECTED)
        End If
        mintID = pintId
        mstrName = pstrName
        mintFutureLeg = pintFutureLeg
        mintRowState = pintRowState
    End Sub

    ''' <summary>
    ''' Returns one less than the stored value, so a stored 1 reads as 0 and a stored 0 reads as -1.
    ''' Add and the constructors keep the unshifted value.
    ''' </summary>
    Public ReadOnly Property FutureLeg() As Integer
        Get
            Return mintFutureLeg - 1
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return mstrName
        End Get
    End Property

    Public ReadOnly Property ID() As Integer
        Get
            Return mintID
        End Get
    End Property

    ''' <summary>
    ''' Sends the name and future leg, then replaces four fields with the values the server returns
    ''' in record 3, fields 0, 1, 2 and 11, so the object takes the id the server assigned. Returns
    ''' True on success; every failure is rethrown rather than returned as False.
    ''' </summary>
    Public Function Add() As Boolean
        Try
            If mstrName.Trim <> EMPTY_STRING Then
                ClearParamerer()
                mstrParamNames.Add(ClassName)
                mstrParamValues.Add(mstrName)

                mstrParamNames.Add(ClassFutureLeg)
                mstrParamValues.Add(mintFutureLeg.ToString)

                mobjRecordHelper = getRecordHelper(ADD_ARBITRAGE_PORTFOLIO)

                ' These reads expect the saved row at record 3 of the reply; if getField fails,
                ' the exception propagates to the caller.
                mintID = CInt(mobjRecordHelper.getField(3, 0))
                mstrName = mobjRecordHelper.getField(3, 1)
                mintFutureLeg = CInt(mobjRecordHelper.getField(3, 2))
                mintRowState = CInt(mobjRecordHelper.getField(3, 11))
                Return True
            Else
                Throw New Exception(NAME_CANNOT_BE_EMPTY)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes by the current id. On success, the text in record 0, field 2 is passed back through
    ''' pstrResponse.
    ''' </summary>
    Public Function Delete(ByRef pstrResponse As String) As Boolean
        Try
            ClearParamerer()
            mstrParamNames.Add(ClassID)
            ' The integer is stored here as an object and is turned into text by the CStr
            ' conversion inside getRecordHelper.
            mstrParamValues.Add(mintID)

            mobjRecordHelper = getRecordHelper(DELETE_ARBITRAGE_PORTFOLIO)
            pstrResponse = mobjRecordHelper.getField(0, 2)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fetches portfolios, optionally filtered by the caller's lists, and returns them keyed by id.
    ''' When a combo box is given, it is cleared and refilled in the same order.
    ''' </summary>
    Public Shared Function ListShared(Optional ByRef pobjCombobox As cmpCombobox = Nothing, Optional ByVal pParamNamesList As ArrayList = Nothing, Optional ByVal pParamValuesList As ArrayList = Nothing) As Hashtable
        Try
            Dim lobjAP As ArbitragePortfolio
            Dim lobjHashTable As New Hashtable
            Dim lobjRecordHelper As RecordSplitter.RecordHelper
            Dim lintFoundRows As Short
            Dim i As Short

            lobjRecordHelper = Portfolio.getRecordHelperShared(LIST_ARBITRAGE_PORTFOLIO, pParamNamesList, pParamValuesList)
            ' Record 0, field 2 holds the count of data rows, which sit at the end of the reply.
            lintFoundRows = CShort(lobjRecordHelper.getField(0, 2))

            If Not pobjCombobox Is Nothing Then
                pobjCombobox.DisplayMember = DISPLAY_MEMBER
                pobjCombobox.Items.Clear()
            End If

            ' Walks only the trailing rows: with 7 records and a count of 4, i runs from 3 to 6. A
            ' count of 0 gives a range from 7 to 6, so the loop body never runs and an empty table
            ' is returned.
            For i = CShort(lobjRecordHelper.numberOfRecords - lintFoundRows) To CShort(lobjRecordHelper.numberOfRecords() - 1)
                lobjAP = New ArbitragePortfolio(CInt(lobjRecordHelper.getField(i, 0)), lobjRecordHelper.getField(i, 1), CInt(lobjRecordHelper.getField(i, 2)))
                ' Hashtable.Add throws on a repeated id, and that exception is rethrown, ending
                ' the whole listing.
                lobjHashTable.Add(lobjAP.mintID, lobjAP)
                If Not pobjCombobox Is Nothing Then
                    pobjCombobox.Items.Add(lobjAP)
                End If
            Next
            Return lobjHashTable
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class

''' <summary>
''' One detail line of a portfolio. Callers read and write the public fields directly, and the
''' fields mirror the server columns named in the trailing comments.
''' </summary>
Public Class ArbitragePortfolioDetails
    Inherits Portfolio
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    Public mintID As Integer                    ' APDID
    Public mintAPID As Integer                  'APDAPID
    Public mintIndexStockFlag As Integer        'APDINDEXSTOCKFLAG
    Public mintIDExchange As Integer            'APDEXCHANGE
    Public mintIDmarket As Integer              'APDMARKET
    Public mintIDSegment As Integer             'APDSEGMENT
    Public mintToken As Integer                 'TOKEN NUMBER
    Public mstrSysmbolIndex As String           'APDSYSMBOLINDEX SYMBOL NAME OF STOCK OR INDEX
    Public mstrSeries As String                 'APDSERIES	SERIES NAME OF STOCK OR INDEX
    Public mintStrikeprice As Integer           'STRIKE PRICE
    Public mstrOptiontype As String             'OPTION TYPE
    Public mdblWeightage As Double                'APDWEIGHTAGE	WEIGHTAGE
    ''' <summary>
    ''' Filled from the constructor's last argument, pintFutureLeg, and sent as APDFILED1.
    ''' </summary>
    Public mFiled1 As Integer                   'APDFILED1
    Public mintRowstate As Integer              'APDROWSTATE

    Private Const ADD_ARBITRAGE_PORTFOLIO_DETAIL As String = "AddArbitragePortfolioDetail"
    Private Const DELETE_ARBITRAGE_PORTFOLIO_DETAIL As String = "DeleteArbitragePortfolioDetail"
    Private Const EDIT_ARBITRAGE_PORTFOLIO_DETAIL As String = "EditArbitragePortfolioDetail"
    Private Const LIST_ARBITRAGE_PORTFOLIO_DETAIL As String = "ListArbitragePortfolioDetail"
    Private Const PRE_EDIT_ARBITRAGE_PORTFOLIO_DETAIL As String = "PreEditArbitragePortfolioDetail"

    Private Const ClassID As String = "APDID"
    Public Const f_ApId As String = "APDAPID"
    Private Const f_IndexStockFlag As String = "APDINDEXSTOCKFLAG"
    Private Const f_Exchange As String = "APDEXCHANGE"
    Private Const f_Market As String = "APDMARKET"
    Private Const f_ApSegment As String = "APDSEGMENT"
    Private Const f_sysmbolIndex As String = "APDSYSMBOLINDEX"
    Private Const f_Series As String = "APDSERIES"
    Private Const f_weightage As String = "APDWEIGHTAGE"
    Private Const f_filed1 As String = "APDFILED1"
    Private Const f_RowState As String = "APDROWSTATE"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets only the id, which is all Delete and List read from the object.
    ''' </summary>
    Public Sub New(ByVal pintID As Integer)
        mintID = pintID
    End Sub

    Public Sub New(ByVal pintAPID As Integer, ByVal pintIndexStockFlag As Integer, ByVal pintIDExchange As Integer, ByVal pintIDMARKET As Integer, ByVal pintID As Integer, ByVal pintIDSegment As Integer, ByVal pintToken As Integer, ByVal pstrSysmbolIndex As String, ByVal pstrSeries As String, ByVal pdblWeightage As Double, ByVal pintRowstate As Integer, ByVal pintFutureLeg As Integer)
        mintAPID = pintAPID
        mintIndexStockFlag = pintIndexStockFlag
        mintIDExchange = pintIDExchange
        mintIDmarket = pintIDMARKET
        mintID = pintID
        mintIDSegment = pintIDSegment
        mintToken = pintToken
        mstrSysmbolIndex = pstrSysmbolIndex
        mstrSeries = pstrSeries
        mdblWeightage = pdblWeightage
        mintRowstate = pintRowstate
        mFiled1 = pintFutureLeg
    End Sub

    ''' <summary>
    ''' Sends the fields used to create a detail line; exchange, market, segment, token and row
    ''' state are not sent. The weightage goes out scaled by 100, so 0.25 is sent as "25".
    ''' </summary>
    Public Function Add() As RecordSplitter.RecordHelper
        Try
            ClearParamerer()
            AddParamerer(f_ApId, CStr(mintAPID))
            AddParamerer(f_IndexStockFlag, CStr(mintIndexStockFlag))
            AddParamerer(f_sysmbolIndex, mstrSysmbolIndex)
            AddParamerer(f_Series, mstrSeries)
            AddParamerer(f_filed1, CStr(mFiled1))
            AddParamerer(f_weightage, CStr(mdblWeightage * 100))
            Return getRecordHelper(ADD_ARBITRAGE_PORTFOLIO_DETAIL)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the detail line with the given id from record 3 of the reply into the fields,
    ''' reversing the scaling used on send.
    ''' </summary>
    Public Sub PreEdit(ByVal pintID As Integer)
        Try
            Dim objHelper As RecordSplitter.RecordHelper

            ClearParamerer()
            AddParamerer(ClassID, CStr(pintID))
            objHelper = getRecordHelper(PRE_EDIT_ARBITRAGE_PORTFOLIO_DETAIL)
            mintID = CInt(objHelper.getField(3, 0))
            mintAPID = CInt(objHelper.getField(3, 1))
            mintIndexStockFlag = CInt(objHelper.getField(3, 2))
            mintIDExchange = CInt(objHelper.getField(3, 3))
            mintIDmarket = CInt(objHelper.getField(3, 4))
            mintIDSegment = CInt(objHelper.getField(3, 5))
            mintToken = CInt(objHelper.getField(3, 6))
            mstrSysmbolIndex = objHelper.getField(3, 7)
            mstrSeries = objHelper.getField(3, 8)
            ' A strike price that is not numeric, such as an empty field, becomes 0 instead of
            ' failing the conversion.
            mintStrikeprice = CInt(IIf(Not IsNumeric(objHelper.getField(3, 9)), 0, objHelper.getField(3, 9)))
            mstrOptiontype = objHelper.getField(3, 10)
            ' Divides by 100 to undo the scaling applied by Add and Edit, so "25" becomes 0.25.
            mdblWeightage = CDbl(objHelper.getField(3, 11)) / 100
            mFiled1 = CInt(objHelper.getField(3, 16))
            mintRowstate = CInt(objHelper.getField(3, 20))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends every editable field, including id and row state, so fill the object first with
    ''' PreEdit or the full constructor. Fields never set are sent with their default values.
    ''' </summary>
    Public Function Edit() As RecordSplitter.RecordHelper
        Try
            ClearParamerer()
            AddParamerer(ClassID, CStr(mintID))
            AddParamerer(f_ApId, CStr(mintAPID))
            AddParamerer(f_IndexStockFlag, CStr(mintIndexStockFlag))
            AddParamerer(f_sysmbolIndex, mstrSysmbolIndex)
            AddParamerer(f_Series, mstrSeries)
            AddParamerer(f_weightage, CStr(mdblWeightage * 100))

            AddParamerer(f_Exchange, CStr(mintIDExchange))
            AddParamerer(f_Market, CStr(mintIDmarket))
            AddParamerer(f_ApSegment, CStr(mintIDSegment))
            AddParamerer(f_filed1, CStr(mFiled1))
            AddParamerer(f_RowState, CStr(mintRowstate))

            Return getRecordHelper(EDIT_ARBITRAGE_PORTFOLIO_DETAIL)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Delete(ByRef pstrResponse As String) As Boolean
        Try
            ClearParamerer()
            AddParamerer(ClassID, CStr(mintID))
            mobjRecordHelper = getRecordHelper(DELETE_ARBITRAGE_PORTFOLIO_DETAIL)
            pstrResponse = mobjRecordHelper.getField(0, 2)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When mintID is above zero, it is sent under APDAPID, the portfolio id parameter, not as the
    ''' detail id. With 0 or less, the request carries no parameters.
    ''' </summary>
    Public Function List() As RecordSplitter.RecordHelper
        Try
            ClearParamerer()
            If mintID > 0 Then
                AddParamerer(f_ApId, CStr(mintID))
            End If
            Return getRecordHelper(LIST_ARBITRAGE_PORTFOLIO_DETAIL)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function ListShared() As RecordSplitter.RecordHelper
        Try
            Return Portfolio.getRecordHelperShared(LIST_ARBITRAGE_PORTFOLIO_DETAIL, Nothing, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A non-empty portfolio id is placed in mintID of a throwaway object so that List sends it as
    ''' the filter. "0" therefore sends no parameter, and a non-numeric string throws in CInt. An
    ''' empty string goes straight to the shared call with no parameters.
    ''' </summary>
    Public Shared Function ListPortfolioDetails(Optional ByVal lstrAPID As String = "") As RecordSplitter.RecordHelper
        Try
            Dim objAPD As ArbitragePortfolioDetails
            If lstrAPID.Length > 0 Then
                objAPD = New ArbitragePortfolioDetails
                objAPD.mintID = CInt(lstrAPID.ToString)
                ListPortfolioDetails = objAPD.List
            Else
                ListPortfolioDetails = ListShared()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class

''' <summary>
''' Read-only queries for transactions and prices; both shared methods build their own parameter
''' lists.
''' </summary>
Public Class ArbitrageTransaction
    Inherits Portfolio

    Dim mintATID As Integer
    Dim mintATPrimaryPortfolioID As Integer
    Dim mintATSecondaryPortfolioID As Integer
    Dim mdblATAmount As Double
    Dim mintATLotSize As Integer

    Private Const Tokens As String = "Tokens"
    Private Const LIST_ARBITRAGE_TRANXACTION As String = "ListArbitrageTransaction"
    Private Const LIST_CASH_AND_FUTURE_PRICE As String = "ListCashAndFuturePrice"

    Public Sub New()
    End Sub
    Public Sub New(ByVal pintATID As Integer, _
                  ByVal pintATPrimaryPortfolioID As Integer, _
                  ByVal pintATSecondaryPortfolioID As Integer, _
                  ByVal pdblATAmount As Double, _
                  ByVal pintATLotSize As Integer)
        mintATID = pintATID
        mintATPrimaryPortfolioID = pintATPrimaryPortfolioID
        mintATSecondaryPortfolioID = pintATSecondaryPortfolioID
        mdblATAmount = pdblATAmount
        mintATLotSize = pintATLotSize
    End Sub

    ''' <summary>
    ''' Reuses the detail class's APDAPID name to filter transactions by portfolio id.
    ''' </summary>
    Public Shared Function List(ByVal pstrId As String) As RecordSplitter.RecordHelper
        Try
            Dim lobjParamNames As New ArrayList
            Dim lobjParamValues As New ArrayList

            lobjParamNames.Add(ArbitragePortfolioDetails.f_ApId)
            lobjParamValues.Add(pstrId)

            Return Portfolio.getRecordHelperShared(LIST_ARBITRAGE_TRANXACTION, lobjParamNames, lobjParamValues)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the whole token string as a single value under the Tokens parameter.
    ''' </summary>
    Public Shared Function GetListOfCashAndFuturePrice(ByVal pstrCSVTokens As String) As RecordSplitter.RecordHelper
        Try
            Dim lobjParamNames As New ArrayList
            Dim lobjParamValues As New ArrayList

            lobjParamNames.Add(Tokens)
            lobjParamValues.Add(pstrCSVTokens)

            Return Portfolio.getRecordHelperShared(LIST_CASH_AND_FUTURE_PRICE, lobjParamNames, lobjParamValues)
        Catch ex As Exception
            Throw
        End Try

    End Function
End Class

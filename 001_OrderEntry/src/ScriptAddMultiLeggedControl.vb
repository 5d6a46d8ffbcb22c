' Builds a multi-leg script entry panel in which each leg is a ScriptAddControl, and sends all the
' legs to the server as one request. At Load, CreateControls makes NumberOfLegs controls from the
' Markets, Exchanges and LegNames lists and stores each one in mhash under its LegID. Pressing
' Enter or the Add button validates every leg in turn and raises ValidationFinished. SetData then
' flattens each leg into matching name and value lists, sends them (or takes the reply from a
' GetInfoOnRowAdd handler in web-service mode), and raises AddRow or ErrorOccured. The leg count,
' the lists and BussinessLogic are read only when the control loads, so they must be set before
' Load.
Imports RecordSplitter
Imports Utilities
Imports GUI
Imports Search
Imports MultiLegMW
Imports System.Windows.Forms
Imports GetDataForStocks
Imports BOLT

Public Class ScriptAddMultiLeggedControl
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Sets how many legs CreateControls builds and how many legs SetData sends. It must still
    ''' equal the number of built controls when SetData runs, because GetValuesArray looks each leg
    ''' up in mhash by index.
    ''' </summary>
    Private mintLegCount As Integer = 1
    ''' <summary>
    ''' Maps LegID (0 to leg count - 1) to its ScriptAddControl. The keys are boxed Integers, so a
    ''' lookup only matches with an Integer key.
    ''' </summary>
    Private mhash As System.Collections.Hashtable
    Private mintMarketWatchId As Integer
    Private mintRowNo As Integer
    Private mobjBussinessLogic As BusinessLogic
    Private objfrmSymbolSearch As frmSearchContracts
    Private mobjfrmSearchContracts As frmSearchContracts

    ''' <summary>
    ''' Procedure path passed to GlobalVariables.TransferDataToBolt when SetData runs outside
    ''' web-service mode.
    ''' </summary>
    Private Const CONST_ADDMULTILEGGEDMARKETWATCH_SP As String = "/AddArbitrageMarketWatchTokens"
    ''' <summary>
    ''' First name in the request; its value is the leg count.
    ''' </summary>
    Private Const CONST_ROWCOUNT As String = "rowcount"
    ''' <summary>
    ''' Markets, Exchanges and LegNames are indexed by leg number in CreateControls. When a list is
    ''' non-empty it needs an entry for every leg, because index ctrlcount is read directly.
    ''' </summary>
    Private mMarkets As New ArrayList
    Private mExchanges As New ArrayList
    Private mLegNames As New ArrayList

    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)

    ''' <summary>
    ''' Position of each field inside one leg's block. GetNamesArray and GetValuesArray insert at
    ''' the same indexes so names and values line up. TotalFields is a count and is never inserted.
    ''' </summary>
    Private Enum FieldNameIndex As Integer
        MarketWatchId = 0
        Market = 1
        Exchange = 2
        Token = 3
        Symbol = 4
        Series = 5
        InstrumentName = 6
        ExpiryDate = 7
        StrikePrice = 8
        OptionType = 9
        RowID = 10
        LegID = 11
        TotalFields = 12
    End Enum

    ''' <summary>
    ''' Raised first in OnAdd, before validation, so the host can set RowNo. GetValuesArray writes
    ''' RowNo into every leg's Row field.
    ''' </summary>
    Public Event SetRowNumber()

#Region "Properties"
    Public Property [RowNo]() As Integer
        Get
            Return [mintRowNo]
        End Get
        Set(ByVal Value As Integer)
            [mintRowNo] = Value
        End Set
    End Property

    Public Property [Markets]() As ArrayList
        Get
            Return [mMarkets]
        End Get
        Set(ByVal Value As ArrayList)
            [mMarkets] = Value
        End Set
    End Property
    Public Property [Exchanges]() As ArrayList
        Get
            Return [mExchanges]
        End Get
        Set(ByVal Value As ArrayList)
            [mExchanges] = Value
        End Set
    End Property
    Public Property [LegNames]() As ArrayList
        Get
            Return [mLegNames]
        End Get
        Set(ByVal Value As ArrayList)
            [mLegNames] = Value
        End Set
    End Property
    Public Property NumberOfLegs() As Integer
        Get
            Return Me.mintLegCount
        End Get
        Set(ByVal Value As Integer)
            Me.mintLegCount = Value
        End Set
    End Property

    Public Property [BussinessLogic]() As BusinessLogic
        Get
            Return Me.mobjBussinessLogic
        End Get
        Set(ByVal Value As BusinessLogic)
            Me.mobjBussinessLogic = Value
        End Set
    End Property

    Public Property [MarketWatchId]() As Integer
        Get
            Return Me.mintMarketWatchId
        End Get
        Set(ByVal Value As Integer)
            Me.mintMarketWatchId = Value
        End Set
    End Property

    Public Event ValidationFinished()
    Public Event InvalidSelection(ByVal pstrMsg As String)
    Public Event ErrorOccured(ByVal pstrErrMsg As String)
    ''' <summary>
    ''' On success, handlers receive the whole server response string.
    ''' </summary>
    Public Event AddRow As OnAddScript
    ''' <summary>
    ''' ByRef, so in web-service mode the handler supplies the response that SetData parses instead
    ''' of calling the server.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)
#End Region

    ''' <summary>
    ''' Only the hashtable is created here. The leg controls wait until Load, once the host has set
    ''' the leg count and lists.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Init()
    End Sub

    Private Sub Init()
        Me.mhash = New System.Collections.Hashtable
    End Sub

    Private Sub OnLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateControls()
    End Sub

    ''' <summary>
    ''' Builds one ScriptAddControl per leg, then sizes this control to pnlCommon plus the legs. In
    ''' design mode no legs are made, so the height is just pnlCommon's.
    ''' </summary>
    Private Sub CreateControls()
        Dim ctrlcount As Integer = 0
        Dim intHeight As Integer = 0
        If Not Me.DesignMode Then
            ' Keeps pnlCommon at z-order 0 and gives each leg index ctrlcount + 1. That order
            ' decides how the Bottom-docked legs stack.
            Me.Controls.SetChildIndex(Me.pnlCommon, 0)

            For ctrlcount = 0 To Me.mintLegCount - 1

                Dim ctrlScriptAdd As ScriptAddControl
                ctrlScriptAdd = New ScriptAddControl
                ctrlScriptAdd.BusinessLogic = Me.mobjBussinessLogic
                ctrlScriptAdd.LegID = ctrlcount
                Me.Controls.Add(ctrlScriptAdd)
                Me.Controls.SetChildIndex(ctrlScriptAdd, ctrlcount + 1)

                ' An entry of "" or 0 counts as unset: the leg gets the default exchange and stays
                ' editable. Any other value is fixed and made read-only.
                If Not Exchanges Is Nothing AndAlso Exchanges.Count > 0 AndAlso Exchanges(ctrlcount) <> "" AndAlso Exchanges(ctrlcount) <> 0 Then
                    ctrlScriptAdd.Exchange = Exchanges(ctrlcount)
                    ctrlScriptAdd.SetExchangeReadOnly = True
                Else
                    ctrlScriptAdd.Exchange = GlobalVariables.DefaultExchange
                End If

                AddHandler ctrlScriptAdd.MyKeyDown, AddressOf Me.InvokeKeyDown
                ' Symbol changes are forwarded to the host only when UDP is not supported.
                If GlobalVariables.IsUDPSupported = False Then
                    AddHandler ctrlScriptAdd.EquitySymbolChanged, AddressOf Me.OnEquitySymbolChanged
                End If

                ' Market follows the same unset rule as Exchange. An unset market is left as the
                ' leg control's own default.
                If Not Markets Is Nothing AndAlso Markets.Count > 0 AndAlso Markets(ctrlcount) <> "" AndAlso Markets(ctrlcount) <> 0 Then
                    If Markets(ctrlcount) = Constants.General.MKT_EQUITY_VALUE Then
                        If Not Exchanges Is Nothing AndAlso Exchanges.Count > 0 AndAlso Exchanges(ctrlcount) <> "" Then
                            If GlobalVariables.IsFNOMarketSelected OrElse GlobalVariables.IsCDSMarketSelected Then
                            End If
                        End If
                    End If
                    ctrlScriptAdd.Market = Markets(ctrlcount)
                End If

                If Not LegNames Is Nothing AndAlso LegNames.Count > 0 AndAlso LegNames(ctrlcount) <> "" Then
                    ctrlScriptAdd.LegName = LegNames(ctrlcount)
                End If
                ' Both branches dock the leg at Bottom. Other hosts also move btnAdd to 220 and
                ' turn on AutoScroll.
                If Me.ParentForm.GetType Is GetType(frmMultiLegMW_1) AndAlso CType(Me.ParentForm, GUI.cmpForm).SetMultiFrmOnwer Is Nothing Then
                    ctrlScriptAdd.Dock = DockStyle.Bottom
                Else
                    btnAdd.Left = 220
                    ctrlScriptAdd.AutoScroll = True '' Resolves scroll issue
                    ctrlScriptAdd.Dock = DockStyle.Bottom '' Resolves OG Mode scroll issue Dock property is working properly when AutoScroll is set to True
                End If
                ctrlScriptAdd.Visible = True
                ' Hashtable.Add throws on a duplicate key, so LegIDs must be unique. The loop
                ' assigns 0 to n-1.
                mhash.Add(ctrlScriptAdd.LegID, ctrlScriptAdd)

                intHeight = intHeight + ctrlScriptAdd.Height
            Next
        End If

        Me.pnlSecurity.Visible = False

        ' Only the height changes. Example: pnlCommon 40 high and two legs 30 high each gives 40 +
        ' 60 = 100.
        Me.Size = New Size(Width, Me.pnlCommon.Size.Height + intHeight)
    End Sub

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)

    ''' <summary>
    ''' Null or whitespace-only symbols are dropped and never reach the host.
    ''' </summary>
    Private Sub OnEquitySymbolChanged(ByVal pstrSymbol As String)
        If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub
    Public Event ScripSearchControlVisible()

    Public Sub Clear()
        Me.txtSymbol.Clear()
    End Sub

    ''' <summary>
    ''' Target of every leg's MyKeyDown. Enter clicks btnAdd, so it runs through OnAdd exactly like
    ''' a mouse click.
    ''' </summary>
    Public Sub InvokeKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Stops at the first leg that fails validation. The number in the message counts the leg's
    ''' position in hashtable enumeration, which Hashtable does not tie to LegID order.
    ''' </summary>
    Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim ctrlcount As Integer = 0
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then

            Dim selectedControl As ScriptAddControl
            For Each selectedControl In Me.mhash.Values
                ctrlcount = ctrlcount + 1
                Dim strExpr As String = ""
                ' ValidateValues fills strExpr with the reason, which is appended to the message.
                If Not selectedControl.ValidateValues(strExpr) Then
                    Dim msg As String = "Invalid Leg Selected - " + CStr(ctrlcount) + " " + strExpr
                    RaiseEvent InvalidSelection(msg)
                    Me.txtSymbol.Focus()
                    Exit Sub
                End If
            Next

            ' After every leg passes, focus returns to leg 0, which must exist in mhash. An equity
            ' market focuses its symbol box; any other market selects the first instrument name
            ' and then focuses the symbol.
            RaiseEvent ValidationFinished()
            If CType(Me.mhash(0), ScriptAddControl).Market = Constants.General.MKT_EQUITY Then
                CType(Me.mhash(0), ScriptAddControl).SymbolControl.SetFocusToSymbol()
            Else
                CType(Me.mhash(0), ScriptAddControl).InstrumentControl.SelectFirstInstrumentName()
                CType(Me.mhash(0), ScriptAddControl).InstrumentControl.SetFocusToSymbol()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears every leg's inputs. OnVisibleChanged calls this whenever the control is hidden.
    ''' </summary>
    Public Sub ClearControls()
        Dim ctrlScriptAdd As ScriptAddControl

        For Each ctrlScriptAdd In Me.mhash.Values
            ctrlScriptAdd.ClearControls()
        Next
    End Sub

    ''' <summary>
    ''' This and the getters below look the leg up by Integer LegID. An unknown id yields Nothing
    ''' from the hashtable, and reading a property of it throws NullReferenceException.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.Exchange
    End Function

    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.Market
    End Function

    Public Function GetSymbol(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.ExipiryDate
    End Function

    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.StrikePrice
    End Function

    Public Function GetToken(ByVal pintLegId As Integer) As String
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)
        Return ctrlScriptAdd.Token
    End Function


    ''' <summary>
    ''' Value(0) is the leg key and Value(1) the symbol. Value(0) must be a boxed Integer, because a
    ''' String "0" is a different hashtable key.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList
        Set(ByVal Value As ArrayList)
            Dim ctrlScriptAdd As ScriptAddControl
            ctrlScriptAdd = Me.mhash(Value(0))
            ctrlScriptAdd.Symbol = Value(1)
        End Set

    End Property
    ''' <summary>
    ''' Returns True only when the response's first field equals SUCCESS_FLAG. A Nothing response
    ''' returns False and raises no event.
    ''' </summary>
    Public Function SetData() As Boolean
        Try
            Dim i As Integer = 0

            Dim arrlstName As New ArrayList
            Dim arrlstValues As New ArrayList

            Dim strResponse As String = ""

            If (GlobalVariables.IsWebServiceModeOK) Then
                RaiseEvent GetInfoOnRowAdd(strResponse)
            Else
                ' Request layout: rowcount, then 12 names per leg, then two empty pairs. Example:
                ' two legs give 1 + 24 + 2 = 27 entries in each list.
                arrlstName.Add(CONST_ROWCOUNT)
                arrlstValues.Add(Me.mintLegCount.ToString)
                For i = 0 To Me.mintLegCount - 1
                    arrlstName.AddRange(GetNamesArray(i))
                    arrlstValues.AddRange(GetValuesArray(i))
                Next
                ' The empty pairs go into both lists, so the names and values stay the same
                ' length.
                arrlstName.Add("")
                arrlstValues.Add("")
                arrlstName.Add("")
                arrlstValues.Add("")
                strResponse = GlobalVariables.TransferDataToBolt(CONST_ADDMULTILEGGEDMARKETWATCH_SP, arrlstName.ToArray(GetType(String)), arrlstValues.ToArray(GetType(String)), False, Nothing, False, "")
            End If

            If Not strResponse Is Nothing Then
                Dim objRecHelper As New RecordHelper(strResponse)
                ' Field (0,0) holds the status. On failure, field (0,1) is added to the message
                ' sent through ErrorOccured.
                If objRecHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Script already added - " + objRecHelper.getField(0, 1).ToString)
                    Return False
                Else
                    RaiseEvent AddRow(strResponse)
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            ' Any failure, including one inside an event handler, is rethrown with the original
            ' kept as the inner exception.
            Throw New Exception("Add to Multi-legged Market Watch failed.", ex)
        End Try

    End Function

    ''' <summary>
    ''' Shared, because names depend only on the leg id. Inserting in ascending index order works
    ''' the same as Add. Example: leg 2 gives "MarketWatchId2" through "LegID2", with "Row2" for
    ''' RowID.
    ''' </summary>
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lstNames As New ArrayList
        lstNames.Insert(FieldNameIndex.MarketWatchId, "MarketWatchId" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.Market, "Market" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.Exchange, "Exchange" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.Token, "Token" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.Symbol, "Symbol" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.Series, "Series" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.InstrumentName, "InstrumentName" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.ExpiryDate, "ExpiryDate" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.StrikePrice, "StrikePrice" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.OptionType, "OptionType" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.RowID, "Row" + CStr(pintLegId))
        lstNames.Insert(FieldNameIndex.LegID, "LegID" + CStr(pintLegId))


        Return lstNames
    End Function

    ''' <summary>
    ''' Values come in the same order as GetNamesArray. Market and Exchange are converted to ids
    ''' through EMS. Token and Symbol are used without a Nothing check, so they must be set. Every
    ''' other text field defaults to "".
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lst As New ArrayList
        Dim ctrlScriptAdd As ScriptAddControl
        ctrlScriptAdd = Me.mhash(pintLegId)

        lst.Insert(FieldNameIndex.MarketWatchId, Me.mintMarketWatchId.ToString)
        lst.Insert(FieldNameIndex.Market, Me.mobjBussinessLogic.EMS.GetMarketId(ctrlScriptAdd.Market.ToString))
        lst.Insert(FieldNameIndex.Exchange, Me.mobjBussinessLogic.EMS.GetExchangeId(ctrlScriptAdd.Exchange.ToString))

        lst.Insert(FieldNameIndex.Token, ctrlScriptAdd.Token.ToString)
        lst.Insert(FieldNameIndex.Symbol, ctrlScriptAdd.Symbol.ToString)
        If Not ctrlScriptAdd.Series Is Nothing Then
            lst.Insert(FieldNameIndex.Series, ctrlScriptAdd.Series.ToString)
        Else
            lst.Insert(FieldNameIndex.Series, "")
        End If
        If Not ctrlScriptAdd.InstrumentName Is Nothing Then
            lst.Insert(FieldNameIndex.InstrumentName, ctrlScriptAdd.InstrumentName.ToString)
        Else
            lst.Insert(FieldNameIndex.InstrumentName, "")
        End If
        ' The global FNO/CDS flags, not the leg's own market, choose the helpers. OBOContract and
        ' UtilityScritSql are used when either flag is set; otherwise ScriptDetails and
        ' UtilityScript.
        If GlobalVariables.IsFNOMarketSelected OrElse GlobalVariables.IsCDSMarketSelected Then
            If Not ctrlScriptAdd.ExipiryDate Is Nothing Then
                lst.Insert(FieldNameIndex.ExpiryDate, GlobalVariables.OBOContract.GetLongExpiryDateForScript(CInt(Me.mobjBussinessLogic.EMS.GetExchangeId(ctrlScriptAdd.Exchange.ToString)), ctrlScriptAdd.ExipiryDate.ToString, Me.mobjBussinessLogic.EMS.GetMarketId(ctrlScriptAdd.Market.ToString)))
            Else
                lst.Insert(FieldNameIndex.ExpiryDate, "")
            End If
            If Not ctrlScriptAdd.StrikePrice Is Nothing Then
                lst.Insert(FieldNameIndex.StrikePrice, UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(ctrlScriptAdd.StrikePrice.ToString, CInt(Me.mobjBussinessLogic.EMS.GetMarketId(ctrlScriptAdd.Market.ToString))))
            Else
                lst.Insert(FieldNameIndex.StrikePrice, "")
            End If
        Else
            If Not ctrlScriptAdd.ExipiryDate Is Nothing Then
                lst.Insert(FieldNameIndex.ExpiryDate, Me.mobjBussinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(Me.mobjBussinessLogic.EMS.GetExchangeId(ctrlScriptAdd.Exchange.ToString)), ctrlScriptAdd.ExipiryDate.ToString, Me.mobjBussinessLogic.EMS.GetMarketId(ctrlScriptAdd.Market.ToString)))
            Else
                lst.Insert(FieldNameIndex.ExpiryDate, "")
            End If
            If Not ctrlScriptAdd.StrikePrice Is Nothing Then
                lst.Insert(FieldNameIndex.StrikePrice, UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctrlScriptAdd.StrikePrice.ToString, CInt(Me.mobjBussinessLogic.EMS.GetMarketId(ctrlScriptAdd.Market.ToString))))
            Else
                lst.Insert(FieldNameIndex.StrikePrice, "")
            End If
        End If
        If Not ctrlScriptAdd.OptionType Is Nothing Then
            lst.Insert(FieldNameIndex.OptionType, ctrlScriptAdd.OptionType.ToString)
        Else
            lst.Insert(FieldNameIndex.OptionType, "")
        End If

        ' Every leg carries the same RowNo, set through SetRowNumber before the request.
        lst.Insert(FieldNameIndex.RowID, Me.mintRowNo.ToString)

        lst.Insert(FieldNameIndex.LegID, ctrlScriptAdd.LegID.ToString)

        Return lst

    End Function

    ''' <summary>
    ''' Only validates, through a simulated Enter. It does not call SetData; the host decides when
    ''' to send.
    ''' </summary>
    Private Sub OnAdd(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        RaiseEvent SetRowNumber()
        Me.OnKeyDown(Me, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Controls(0) is pnlCommon after CreateControls, so focus goes to the common panel.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        If Me.Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hiding the control clears all legs. Showing it raises ScripSearchControlVisible.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Me.Visible Then
            Me.ClearControls()
        Else
            RaiseEvent ScripSearchControlVisible()
        End If
    End Sub
End Class

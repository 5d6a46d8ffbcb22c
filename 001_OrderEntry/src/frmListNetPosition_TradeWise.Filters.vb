' Runs the trade-wise net position form: it reacts to the controller's record-dump and clear
' events, resolves values from the selected grid row for callers through GetValue, and opens or
' re-filters the form for a given contract. A caller's contract details go through
' OpenNetPosition, which looks up the script, decides whether the filter must change, pushes the
' values into uc_SearchControl, then calls OnClickMenuItemPF and ListNetPositions to reload the
' grid. The form is then registered in orbxNest.tabContol and orbxNest.formCollection.
' SetPortfolioStrategyList fills mScriptColletion from the selected rows, and FilterNetPosnText
' reads it to build a temporary market watch, so the two must run in that order.
Imports System.ComponentModel
Imports RecordSplitter
Imports Utilities
Imports Constants
Imports Infrastructure
Imports LoginBackOfficeIdControl

Imports FasTradeListview
Imports KeyMaps

Imports GUI


Partial Public Class frmListNetPosition_TradeWise
    Inherits cmpForm
    Implements IBaseForm

    Private mblnFuturesContract As Boolean
    ''' <summary>
    ''' Set only by GetNetPositionConfiguration from the ENABLE_FUTURES_CONTRACT_NETPOS app setting;
    ''' it stays False when that setting cannot be read.
    ''' </summary>
    Private mblnNetPosForm As Boolean
    ''' <summary>
    ''' Default widths indexed by column position; GenerateColumnProperties uses them to give
    ''' zero-width columns a visible width again.
    ''' </summary>
    Private mintDefaultColumnWidth As Int32()
    ''' <summary>
    ''' Built in FilterNetPosnText from mobjSearchEventArgs; it is replaced each time the selection
    ''' yields at least one script.
    ''' </summary>
    Private mTempMW As TemporaryMW
    Private mobjSearchEventArgs As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch by each SetPortfolioStrategyList call, so it only ever holds the
    ''' scripts from the latest selection.
    ''' </summary>
    Private mScriptColletion As Utilities.ScriptCollection


    ''' <summary>
    ''' Selects the first row only when the dump produced rows; SelectFirstrow also updates the
    ''' total shown in the status bar.
    ''' </summary>
    Private Sub objController_OnFinishRecordDump(ByVal e As RecordSplitter.RecordHelper)
        If CType(olvNetPosition, VirtualObjectListView).GetItemCount > 0 Then
            Me.SelectFirstrow()
        End If
    End Sub

    ''' <summary>
    ''' Empties the virtual list when the controller reports a clear; the status bar total is not
    ''' reset here.
    ''' </summary>
    Private Sub Controller_OnClearReceived(ByVal e As RecordSplitter.RecordHelper)
        CType(olvNetPosition, VirtualObjectListView).ClearObjects()
    End Sub

    ''' <summary>
    ''' The argument goes straight into Enabled, so passing True enables the portfolio combo and Go
    ''' button, and False disables both.
    ''' </summary>
    Private Sub SuspendControls(ByVal pblnDisable As Boolean)
        Me.cmbPortfolio.Enabled = pblnDisable
        Me.btnGo.Enabled = pblnDisable

    End Sub

#Region "Filters"
    Public Sub RefreshControls()
        uc_SearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' Returns True as soon as either the portfolio combo or the Go button is disabled, and False
    ''' only when both are enabled.
    ''' </summary>
    Private Function ControlEnabled() As Boolean

        If Not Me.cmbPortfolio.Enabled OrElse Not Me.btnGo.Enabled Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region


    ''' <summary>
    ''' This function generates the column properties from Columns of listview
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As ListView.ColumnHeaderCollection)

        ' Each column of olvNetPosition is wrapped in MyColumnHeader and added to this new
        ' ListView, so the collection handed back belongs to that ListView rather than to the
        ' grid.
        Dim objNewListview As New System.Windows.Forms.ListView
        Dim objNewColHeader As System.Windows.Forms.ColumnHeader

        Try

            For Each objNewColHeader In CType(olvNetPosition, ObjectListView).Columns
                objNewListview.Columns.Add(New MyColumnHeader(objNewColHeader))

            Next

            ' A hidden column gets its default width back only if a positive default exists, e.g.
            ' column 3 at width 0 with a default of 80 becomes 80; a column at width 0 with a
            ' default of 0 stays hidden.
            For Each objNewColHeader In objNewListview.Columns
                If objNewColHeader.Width = 0 AndAlso mintDefaultColumnWidth(objNewColHeader.Index) > 0 Then objNewColHeader.Width = mintDefaultColumnWidth(objNewColHeader.Index)
            Next
            ' Because the parameter is ByRef, the caller's reference is replaced. If anything
            ' above throws, the empty Catch swallows it and the caller keeps its old collection.
            pobjColHeader = objNewListview.Columns
            For Each ColHeader As ColumnHeader In objNewListview.Columns
                Logger.WriteLog("NetPosition ColumnHeader:" & ColHeader.Text & ":Widht:" & ColHeader.Width)
            Next
        Catch objException As Exception
        End Try

    End Sub

    ''' <summary>
    ''' AppSettingsReader throws when the key is missing or not a valid Boolean; the Catch then only
    ''' logs, and mblnNetPosForm keeps its previous value.
    ''' </summary>
    Private Sub GetNetPositionConfiguration()
        Dim lobjConfig As New System.Configuration.AppSettingsReader
        Try
            If CType(lobjConfig.GetValue(ConfigurationConstants.ENABLE_FUTURES_CONTRACT_NETPOS, GetType(Boolean)), Boolean) Then
                Me.mblnNetPosForm = True
            Else
                Me.mblnNetPosForm = False
            End If

        Catch ex As Exception
            Logger.WriteLog("GetOrderBookConfiguration: " & ex.Message)
        Finally
            lobjConfig = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Compares the combo text without regard to case, so text matching the client-wise view in any
    ''' casing returns its id; unknown or empty text falls back to the plain net position view id.
    ''' </summary>
    Private ReadOnly Property GetSearchByValue() As String
        Get

            Select Case Me.cmbSearchByType.Text.ToUpper

                Case VIEW_VVNETPOSITON.ToUpper

                    Return Constants.General.VIEW_VVNETPOSITON_ID

                Case VIEW_VVCLIENTWISENETPOSITION.ToUpper

                    Return Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID

                Case VIEW_VVSCRIPTWISENETPOSITION.ToUpper

                    Return Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID

                Case Else

                    Return Constants.General.VIEW_VVNETPOSITON_ID

            End Select

        End Get
    End Property


    ''' <summary>
    ''' Returns Nothing for a null or blank name, and also for any name with no form column map
    ''' entry. The map gives the real grid column, and the upper-cased name then picks how the value
    ''' is read from the selected row.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim lobjReturn As Object = Nothing
        Dim lobjFCMap As FormColumnMap
        Dim lstrColumnName As String = STR_EMPTY
        Dim lblnColumnExist As Boolean = False

        Try
            If Not pstrName Is Nothing Then
                If pstrName.Trim.Length > 0 Then
                    'use the form level columnMap Key values
                    If Not orbxNest.FormMap Is Nothing Then
                        lobjFCMap = MyBase.GetValue(pstrName, STR_EMPTY)
                        If Not lobjFCMap Is Nothing Then
                            lstrColumnName = lobjFCMap.ActualColumnName
                            lblnColumnExist = True
                        End If
                    End If
                    If lblnColumnExist = True Then
                        Select Case pstrName.Trim.ToUpper()
                            ' The composite key is built from three recursive GetValue calls and
                            ' joined with KEY_SEPARATOR, e.g. token 1234, exchange 1 and market 1
                            ' give 1234, separator, 1, separator, 1. If any part is null or blank
                            ' the result stays Nothing, and KEY itself needs a column map entry
                            ' for this branch to run.
                            Case KeyMapConstants.KEY
                                Dim lstrToken As String = Me.GetValue(KeyMapConstants.TOKEN)
                                Dim lstrExchange As String = Me.GetValue(KeyMapConstants.EXCHANGE)
                                Dim lstrMarket As String = Me.GetValue(KeyMapConstants.MARKET)
                                If Not lstrToken Is Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso Not lstrExchange Is Nothing AndAlso _
                                        lstrExchange.Trim.Length > 0 AndAlso Not lstrMarket Is Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                    lobjReturn = lstrToken & KEY_SEPARATOR & lstrExchange & KEY_SEPARATOR & lstrMarket
                                End If
                            ' When the market compares greater than MKT_EQUITY_VALUE, the symbol
                            ' comes from the script manager's instance found by exchange, token
                            ' and market, and it stays Nothing if no script is found. Otherwise,
                            ' or if any step throws, the mapped column of the selected row is
                            ' returned.
                            Case FIELD_SYMBOL
                                ' For equity symbolmapping is not working so sent symbol from script instance.
                                Try
                                    Dim lstrMrkt As String = Me.GetValue(KeyMapConstants.MARKET)
                                    If lstrMrkt > Constants.General.MKT_EQUITY_VALUE Then
                                        Dim lobjScript As Utilities.IScript = orbxNest.ScriptManager.GetScript(Me.GetValue(KeyMapConstants.EXCHANGE), Me.GetValue(KeyMapConstants.TOKEN), Me.GetValue(KeyMapConstants.MARKET))
                                        If lobjScript IsNot Nothing Then
                                            lobjReturn = lobjScript.Symbol
                                        End If
                                    Else
                                        lobjReturn = Me.olvNetPosition.GetSelectedValue(lstrColumnName)
                                    End If
                                Catch ex As Exception
                                    lobjReturn = Me.olvNetPosition.GetSelectedValue(lstrColumnName)
                                End Try
                            Case Else
                                ' Default path: the raw value of the mapped column in the selected
                                ' row, adjusted below for a few specific columns.
                                lobjReturn = Me.olvNetPosition.GetSelectedValue(lstrColumnName)

                                ' Scrip column values are turned into an image source path before
                                ' they are returned.
                                If lstrColumnName = FIELD_XWSCRIP Then
                                    lobjReturn = orbxNest.UtilityEMS.GetImageSrcPath(lobjReturn)
                                End If

                                ' The book-type column of the selected row is read once here and
                                ' used by both product-column checks below.
                                Dim lstrProduct As String = Me.olvNetPosition.GetSelectedValue(FIELD_BOOKTYPE)
                                If lstrColumnName = FIELD_PRODUCTID Then
                                    If mblnFuturesContract = 3 AndAlso lobjReturn = 9 Then
                                        If lstrProduct = PRODUCT_INTRADAY Then
                                            lobjReturn = PRODUCT_INTRADAY

                                        ElseIf lstrProduct = PRODUCT_DELIVERY Then
                                            lobjReturn = PRODUCT_DELIVERY
                                        Else
                                            lobjReturn = PRODUCT_INTRADAY
                                        End If
                                    End If
                                End If

                                If lstrColumnName = FIELD_PRODUCTIDFUT Then
                                    If mblnFuturesContract = 3 Then
                                        If lstrProduct = 2 Then
                                            Dim BuySell As String = Me.olvNetPosition.GetSelectedValue(FIELD_BUYCARRYFWDQTY)
                                            Dim SellSell As String = Me.olvNetPosition.GetSelectedValue(FIELD_SELLCARRYFWDQTY)
                                            BuySell.Trim()
                                            ' Joins the two carry-forward quantities: buy 10 and
                                            ' sell 5 give "10/5", a single non-empty value is
                                            ' returned alone, and both empty leave an empty
                                            ' string.
                                            If BuySell = "" Then
                                                If SellSell = "" Then
                                                Else
                                                    BuySell = SellSell
                                                End If
                                            Else

                                                If SellSell = "" Then
                                                Else
                                                    BuySell += "/"
                                                    BuySell += SellSell
                                                End If

                                            End If
                                            lobjReturn = BuySell
                                        ElseIf lstrProduct = 1 OrElse lstrProduct = 4 Then
                                            ' Takes the sell carry-forward quantity first and
                                            ' falls back to the buy quantity only when the sell
                                            ' value is empty.
                                            Dim Buy As String = Me.olvNetPosition.GetSelectedValue(FIELD_SELLCARRYFWDQTY)
                                            Buy.Trim()
                                            If Buy = "" Then
                                                Buy = Me.olvNetPosition.GetSelectedValue(FIELD_BUYCARRYFWDQTY)
                                            End If
                                            lobjReturn = Buy
                                        End If

                                    End If
                                End If

                        End Select
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any exception is logged, and whatever lobjReturn held at that point is still
            ' returned, which may be Nothing.
            Logger.WriteLog("GetValue:" & ex.Message)
        End Try
        Return lobjReturn
    End Function

    ''' <summary>
    ''' Focuses and selects row 0 and writes the row count to the status bar; with an empty list
    ''' neither the selection nor the status bar changes.
    ''' </summary>
    Private Sub SelectFirstrow()

        Try
            If CType(olvNetPosition, VirtualObjectListView).GetItemCount > 0 Then
                Me.olvNetPosition.SetFocusNSelection(0, True)
                sbarTotal.Text = " Total " & CType(olvNetPosition, VirtualObjectListView).GetItemCount
            End If

        Catch ex As Exception
            Logger.WriteLog("SelectFirstrow:" & ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Does nothing on an empty grid. SetPortfolioStrategyList must run first because it replaces
    ''' mScriptColletion, and a temporary market watch is built only when that collection ends up
    ''' non-empty.
    ''' </summary>
    Private Sub FilterNetPosnText()
        If CType(Me.olvNetPosition, VirtualObjectListView).GetItemCount > 0 Then
            SetPortfolioStrategyList()
            If Not Me.mScriptColletion Is Nothing AndAlso Me.mScriptColletion.Count > 0 Then
                Me.mobjSearchEventArgs = New Search.SearchEventArgs(Me.mScriptColletion, Nothing, STR_EMPTY)
                Me.mTempMW = New TemporaryMW(NetPositionScriptFilter, Me.mobjSearchEventArgs, NetPosTempName, False, False, True)
            End If


        End If
    End Sub
    ''' <summary>
    ''' Reads the scrip, symbol and series columns of all selected rows as three arrays indexed
    ''' together, so they must have the same length. Only the first element of each array is checked
    ''' for Nothing; if any is Nothing, an information message is shown and mScriptColletion stays
    ''' empty.
    ''' </summary>
    Private Sub SetPortfolioStrategyList()
        Dim lcolSelectedList As New ArrayList
        Dim lstrExchangeID As String
        Dim lstrMarketID As String
        Dim lobjScript As IScript
        Dim lstrCriteria As String
        Dim lstrTempSymbol As String
        Dim lStrExchangeString() As String
        Dim lstrSymbolString() As String
        Dim lstrSeries() As String


        lStrExchangeString = Me.olvNetPosition.GetAllTheSelectedValues(FIELD_XWSCRIP)
        lstrSymbolString = Me.olvNetPosition.GetAllTheSelectedValues(FIELD_ASIYMBOL)
        lstrSeries = Me.olvNetPosition.GetAllTheSelectedValues(KeyMapConstants.SERIES)

        Me.mScriptColletion = New ScriptCollection()

        ' mScriptColletion was already reset above, so the message path leaves FilterNetPosnText
        ' with an empty collection and no market watch is built.
        If Not lStrExchangeString(0) Is Nothing AndAlso Not lstrSymbolString(0) Is Nothing AndAlso Not lstrSeries(0) Is Nothing Then
            For lintIndex As Integer = 0 To lStrExchangeString.Length - 1
                If lStrExchangeString(lintIndex).Trim.Length > 0 AndAlso lstrSymbolString(lintIndex).Trim.Length > 0 AndAlso lstrSeries(lintIndex).Trim.Length > 0 Then
                    lstrExchangeID = orbxNest.UtilityEMS.GetExchangeId(lStrExchangeString(lintIndex))
                    lstrMarketID = orbxNest.UtilityEMS.GetMarketId(lstrSymbolString(lintIndex))
                    lstrTempSymbol = lstrSeries(lintIndex)
                    ' The exchange id comes from the scrip column, the market id from the
                    ' FIELD_ASIYMBOL column, and the series value is the middle part of both the
                    ' criteria key and the GetScript call.
                    lstrCriteria = lstrTempSymbol & KEY_SEPARATOR & lstrExchangeID & KEY_SEPARATOR & lstrMarketID
                    ' Rows with the same criteria are looked up only once, e.g. two selected rows
                    ' sharing series, exchange and market add at most one script.
                    If Not lcolSelectedList.Contains(lstrCriteria) Then
                        lcolSelectedList.Add(lstrCriteria)
                        lobjScript = orbxNest.ScriptManager.GetScript(lstrExchangeID, lstrTempSymbol, lstrMarketID)
                        If Not lobjScript Is Nothing Then
                            mScriptColletion.Add(lobjScript)
                        End If
                    End If

                End If

            Next
        Else
            ShowMessage(Me, STR_SELECT_CHANGELIST, orbxNest.Controller, Me.Text, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' BeginInvoke queues ExecuteListNetPositions on the form's UI thread, so the listing runs
    ''' after the current handler returns instead of inline; if queuing fails, for example before
    ''' the window handle exists, the error is only logged.
    ''' </summary>
    Private Sub OnClickMenuItemPF()

        Try

            Dim lclsBso As New DelegateExecuteBSOMW(AddressOf Me.ExecuteListNetPositions)
            Me.BeginInvoke(lclsBso)

        Catch ex As Exception
            Logger.WriteLog("OnClickMenuItemPF:" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Passes True as the first flag, whereas OpenNetPosition calls ListNetPositions with False in
    ''' that position.
    ''' </summary>
    Private Sub ExecuteListNetPositions()
        ListNetPositions(True, True, True, STR_EMPTY, STR_EMPTY, STR_EMPTY, Nothing, STR_EMPTY)
    End Sub

    ''' <summary>
    ''' When the form is already visible, it is restored from minimized, brought to front and
    ''' activated before any filtering. The rest resolves the contract script, rebuilds the search
    ''' filters and reloads the grid, and the form is registered in the shared collections on every
    ''' call, even after an error.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        Me.DoubleBuffered = True
        Dim lobjScript As IScript = Nothing

        If Me.Visible Then
            If (Me.WindowState = FormWindowState.Minimized) Then
                Me.WindowState = FormWindowState.Normal
                ' Bug-29478_StopOutDlg not Diplayed_When Application Start_20150805
                Me.FormBorderStyle = FormBorderStyle.Sizable
            End If
            orbxNest.IsUpdateUI = True
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
        End If
        Me.Invalidate()
        Try

            ' With saved search criteria enabled, every incoming argument is blanked (ids to
            ' DEFAULT_ZERO, text to STR_EMPTY), so the filters already in the search control win
            ' over the caller's contract.
            If orbxNest.IsSaveSearchCriteria = True Then
                pstrBackOfficeId = STR_EMPTY
                pstrExchangeId = DEFAULT_ZERO
                pstrToken = DEFAULT_ZERO
                pstrMarketId = DEFAULT_ZERO
                pstrSymbol = STR_EMPTY
                pstrSeries = STR_EMPTY
                pstrSegmentId = DEFAULT_ZERO
                pstrInstrumentType = STR_EMPTY
                pstrExpiryDate = STR_EMPTY
                pstrStrikePrice = STR_EMPTY
                pstrOptionType = STR_EMPTY
                pstrBuySellIndicator = STR_EMPTY
                pstrIntraDay = STR_EMPTY
                pstrGroup = STR_EMPTY
                pstrBookType = STR_EMPTY
                pstrAggregate = STR_EMPTY
                pstrStatus = STR_EMPTY

            End If

            ' A script is looked up only when exchange, token and market are all non-zero. Token
            ' ranges override the market: a token of 60000000 is looked up with market 200, one of
            ' 80000000 with market 400, and smaller tokens use the given market id.
            If (pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0) Then
                If (pstrToken > 50000000) AndAlso (pstrToken <= 70000000) Then
                    lobjScript = orbxNest.ScriptManager.GetScript(pstrExchangeId, pstrToken, 200)
                ElseIf (pstrToken > 70000000) Then
                    lobjScript = orbxNest.ScriptManager.GetScript(pstrExchangeId, pstrToken, 400)
                Else
                    lobjScript = orbxNest.ScriptManager.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                End If
            End If
            Dim lblnChangeFilter As Boolean = False
            If Not lobjScript Is Nothing Then
                ' Its result, together with whether a script was found, decides below whether the
                ' grid is cleared and the filters rebuilt.
                lblnChangeFilter = CheckFilterChanging(lobjScript)

            End If
            Logger.WriteLog("Is changing filter=" & lblnChangeFilter)

            Dim lblnNetPosForm As Boolean = False
            Dim mblnisSelected As Boolean = False
            ' A saved filter counts as specific only when at least one of exchange, segment or
            ' market in the search control is neither the "all" value nor empty.
            If orbxNest.IsSaveSearchCriteria = True Then
                If (uc_SearchControl.selectedExchange = STR_ALL_EXCHANGE OrElse uc_SearchControl.selectedExchange = STR_EMPTY) AndAlso (uc_SearchControl.selectedSegment = STR_ALL_SEGMENT OrElse uc_SearchControl.selectedSegment = STR_EMPTY) AndAlso (uc_SearchControl.selectedMarket = STR_ALL_MARKET OrElse uc_SearchControl.selectedMarket = STR_EMPTY) Then
                    mblnisSelected = False
                Else
                    mblnisSelected = True
                End If
            Else
                mblnisSelected = False
            End If
            ' A specific saved filter is kept untouched. Otherwise the search control is seeded
            ' from the arguments, with a zero id mapped to the "all" entry and any other id mapped
            ' to its display string.
            If mblnisSelected = True Then
                lblnNetPosForm = True
            Else

                If pstrExchangeId = DEFAULT_ZERO Then
                    uc_SearchControl.selectedExchange = STR_ALL_EXCHANGE
                Else
                    uc_SearchControl.selectedExchange = orbxNest.UtilityEMS.GetExchangeString(pstrExchangeId)
                End If
                If pstrMarketId = DEFAULT_ZERO Then
                    uc_SearchControl.selectedMarket = STR_ALL_MARKET
                Else
                    uc_SearchControl.selectedMarket = orbxNest.UtilityEMS.GetMarketString(pstrMarketId)
                End If
                If pstrSegmentId = DEFAULT_ZERO Then
                    uc_SearchControl.selectedSegment = STR_ALL_SEGMENT
                Else
                    uc_SearchControl.selectedSegment = orbxNest.UtilityEMS.GetSegmentString(pstrSegmentId)
                End If
                ' Strike prices equal to the no-contract or interest-rate marker are not copied,
                ' so the control keeps its current strike.
                If Not pstrStrikePrice Is Nothing AndAlso pstrStrikePrice <> STR_NOCONTRACT AndAlso pstrStrikePrice <> STR_INTEREST_RATE Then
                    uc_SearchControl.SelectedDisplayStrikePrice = pstrStrikePrice
                End If

                uc_SearchControl.LoginDetails = orbxNest.LoginDetails


                ' A null or blank back office id is normalised first. When it is blank, the
                ' account prefix is pre-filled if one exists; otherwise the id is read back from
                ' the control, so later calls use the account the control accepted.
                If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                    pstrBackOfficeId = STR_EMPTY
                End If
                uc_SearchControl.SelectedAccount = pstrBackOfficeId
                If pstrBackOfficeId.Trim.Length = 0 Then
                    If BackOffice.AccountPrefix.Trim.Length > 0 Then
                        uc_SearchControl.SelectedAccount = BackOffice.AccountPrefix
                    End If

                Else
                    pstrBackOfficeId = uc_SearchControl.SelectedAccount
                End If
                uc_SearchControl.SelectedSymbol = pstrSymbol

            End If
            ' Any selected login id forces a filter change, even when the script lookup alone
            ' would not need one.
            If Not uc_SearchControl.SelectedLoginId = STR_EMPTY Then
                lblnChangeFilter = True
            End If
            ' A saved filter with no specific exchange, segment or market only shows and repaints
            ' the existing grid, and no reload happens.
            If orbxNest.IsSaveSearchCriteria = True AndAlso Not lblnNetPosForm Then
                Me.Visible = True
                Me.Invalidate()
                Me.Activate()
                Me.olvNetPosition.Refresh()
            Else
                ' The grid is reloaded only when no script was found or the filter changed. A
                ' found script with an unchanged filter skips the reload and the second show and
                ' activate below.
                If lobjScript Is Nothing OrElse lblnChangeFilter Then
                    ' Clearing the grid and the contract-specific fields before reseeding keeps
                    ' expiry, strike or option type from an earlier contract out of the new
                    ' filter.
                    CType(olvNetPosition, VirtualObjectListView).ClearObjects()
                    uc_SearchControl.SelectedDisplayExpiryDate = STR_EMPTY
                    uc_SearchControl.SelectedDisplayStrikePrice = STR_EMPTY
                    uc_SearchControl.SelectedOptionType = STR_EMPTY
                    If pstrExchangeId = DEFAULT_ZERO Then
                        uc_SearchControl.selectedExchange = STR_ALL_EXCHANGE
                    Else
                        uc_SearchControl.selectedExchange = orbxNest.UtilityEMS.GetExchangeString(pstrExchangeId)
                    End If
                    If pstrMarketId = DEFAULT_ZERO Then
                        uc_SearchControl.selectedMarket = STR_ALL_MARKET
                    Else
                        uc_SearchControl.selectedMarket = orbxNest.UtilityEMS.GetMarketString(pstrMarketId)
                    End If
                    If pstrSegmentId = DEFAULT_ZERO Then
                        uc_SearchControl.selectedSegment = STR_ALL_SEGMENT
                    Else
                        uc_SearchControl.selectedSegment = orbxNest.UtilityEMS.GetSegmentString(pstrSegmentId)
                    End If

                    If Not pstrStrikePrice Is Nothing AndAlso pstrStrikePrice <> STR_NOCONTRACT AndAlso pstrStrikePrice <> STR_INTEREST_RATE Then
                        uc_SearchControl.SelectedDisplayStrikePrice = pstrStrikePrice
                    End If

                    ' The buy/sell selection is reset only when no indicator was passed; a
                    ' non-blank indicator is not written to the control here.
                    If pstrBuySellIndicator Is Nothing OrElse pstrBuySellIndicator.Trim.Length = 0 Then
                        uc_SearchControl.SelectedBuySell = DEFAULT_ZERO
                    End If
                    If pstrIntraDay = STR_EMPTY Then
                        uc_SearchControl.SetProduct = STR_ALL_EXCHANGE
                    End If

                    uc_SearchControl.LoginDetails = orbxNest.LoginDetails


                    If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                        pstrBackOfficeId = STR_EMPTY
                    End If
                    uc_SearchControl.SelectedAccount = pstrBackOfficeId
                    If pstrBackOfficeId.Trim.Length = 0 Then
                        If BackOffice.AccountPrefix.Trim.Length > 0 Then
                            uc_SearchControl.SelectedAccount = BackOffice.AccountPrefix
                        End If

                    Else
                        pstrBackOfficeId = uc_SearchControl.SelectedAccount
                    End If
                    ' For a spread contract outside market 1, token, symbol, series and every
                    ' contract and repo field are blanked, so the reload filters by exchange,
                    ' market, segment and account only.
                    If Not lobjScript Is Nothing AndAlso pstrMarketId > 1 AndAlso CType(lobjScript, ContractBase).IsSpreadContract Then
                        pstrToken = STR_EMPTY
                        pstrSymbol = STR_EMPTY
                        pstrSeries = STR_EMPTY
                        Me.SetSymbol = STR_EMPTY
                        Me.SetSeries = STR_EMPTY

                        uc_SearchControl.SelectedDisplayExpiryDate = STR_EMPTY
                        uc_SearchControl.SelectedDisplayStrikePrice = STR_EMPTY
                        uc_SearchControl.SelectedOptionType = STR_EMPTY
                        uc_SearchControl.SelectedSecurityType = STR_EMPTY
                        uc_SearchControl.SelectedRepoSymbol = STR_EMPTY
                        uc_SearchControl.SelectedSettlementType = STR_EMPTY
                        uc_SearchControl.SelectedRepoType = STR_EMPTY
                        uc_SearchControl.SelectedRepoTenure = STR_EMPTY
                        uc_SearchControl.SelectedMaturityDate = STR_EMPTY
                    Else
                        ' A repo contract fills security type, settlement type, transferability,
                        ' tenure and maturity from the BSEREPOContract instance; the symbol goes
                        ' into the repo symbol field and the normal symbol is cleared.
                        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                            If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                                Dim lobjBsseREPOContract As BSEREPOContract = lobjScript
                                If Not lobjBsseREPOContract Is Nothing Then

                                    uc_SearchControl.SelectedSymbol = STR_EMPTY
                                    uc_SearchControl.SelectedSecurityType = lobjBsseREPOContract.SecurityType
                                    uc_SearchControl.SelectedRepoSymbol = pstrSymbol
                                    uc_SearchControl.SelectedSettlementType = lobjBsseREPOContract.SettlementType
                                    uc_SearchControl.SelectedRepoType = lobjBsseREPOContract.Transferable
                                    uc_SearchControl.SelectedRepoTenure = lobjBsseREPOContract.RepoTenure
                                    uc_SearchControl.SelectedMaturityDate = lobjBsseREPOContract.DisplayMaturityDate
                                End If
                            End If
                        Else
                            SetSymbol = pstrSymbol
                            SetSeries = pstrSeries
                            ' With positive exchange and token and a market above 1, expiry,
                            ' option type, strike and instrument name are taken from the contract
                            ' instance rather than from the arguments.
                            If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
                                Dim lobjContractBase As ContractBase = lobjScript
                                If Not lobjContractBase Is Nothing Then
                                    uc_SearchControl.SelectedDisplayExpiryDate = lobjContractBase.DisplayExpiryDate
                                    uc_SearchControl.SelectedOptionType = lobjContractBase.OptionType
                                    If lobjContractBase.DisplayStrikePrice <> STR_NOCONTRACT AndAlso lobjContractBase.DisplayStrikePrice <> STR_INTEREST_RATE Then
                                        uc_SearchControl.SelectedDisplayStrikePrice = lobjContractBase.DisplayStrikePrice
                                    End If
                                    uc_SearchControl.SelectedInstrumentName = lobjContractBase.InstrumentName

                                Else
                                    Dim lobjScriptInstance As SecurityBase = lobjScript
                                    If Not lobjScriptInstance Is Nothing Then
                                        pstrSeries = lobjScriptInstance.Series
                                    End If
                                End If

                            Else
                                ' In market 1, exchange 2 copies the script's series into both the
                                ' argument and the search control, while exchange 1 only updates
                                ' the argument.
                                If pstrExchangeId = 2 AndAlso pstrMarketId = 1 Then

                                    Dim lobjBsescript As SecurityBase = lobjScript
                                    If Not lobjBsescript Is Nothing Then
                                        pstrSeries = lobjBsescript.Series
                                        uc_SearchControl.SelectedSeries = lobjBsescript.Series
                                    End If
                                ElseIf pstrExchangeId = 1 AndAlso pstrMarketId = 1 Then
                                    Dim lobjScriptInstance As SecurityBase = lobjScript
                                    If Not lobjScriptInstance Is Nothing Then
                                        pstrSeries = lobjScriptInstance.Series
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' For repo, the repo fields are passed in the positions that otherwise carry
                    ' series, instrument type, expiry, strike and option type.
                    If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                        OnClickMenuItemPF(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, uc_SearchControl.SelectedSecurityType, uc_SearchControl.SelectedRepoType, uc_SearchControl.SelectedMaturityDate, uc_SearchControl.SelectedRepoTenure, uc_SearchControl.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, STR_EMPTY)
                    Else
                        OnClickMenuItemPF(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, uc_SearchControl.SelectedDisplayExpiryDate, uc_SearchControl.SelectedStrikePrice, uc_SearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, STR_EMPTY)


                    End If

                    Me.Visible = True
                    Me.Opacity = 100
                    Me.BringToFront()
                    Me.Invalidate()
                    Me.Activate()
                    ' Runs after OnClickMenuItemPF so the grid reloads with the filters just
                    ' applied, passing False as the first flag.
                    Me.ListNetPositions(False, True, True, STR_EMPTY, STR_EMPTY, STR_EMPTY, Nothing, STR_EMPTY)
                    Me.olvNetPosition.Refresh()
                End If
            End If
        Catch ex As Exception
            ' Any failure above is logged with its stack trace; control still reaches the
            ' registration below.
            Logger.WriteLog("OpenNetPosition:" & ex.StackTrace & ex.Message)
        End Try
        ' Removing before adding moves the form to the end of the tab collection instead of adding
        ' it twice.
        If Not orbxNest.tabContol Is Nothing Then
            If orbxNest.tabContol.Contains(Me) Then
                orbxNest.tabContol.Remove(Me)
            End If
            orbxNest.tabContol.Add(Me)
        End If

        If Not orbxNest.formCollection Is Nothing Then
            ' formCollection is keyed by the form name, so the old entry is removed first to avoid
            ' a duplicate-key error on Add.
            If orbxNest.formCollection.Contains(Me.Name) Then
                orbxNest.formCollection.Remove(Me.Name)
            End If
            orbxNest.formCollection.Add(Me.Name, Me)
        End If
    End Sub
    ''' <summary>
    ''' The key event arguments are ignored; the form is brought forward if visible and the full
    ''' overload is called with empty or default values, which opens the list for no specific
    ''' contract.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pobjEvents As KeyEventArgs)
        Me.DoubleBuffered = True
        If Me.Visible Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
            orbxNest.IsUpdateUI = True

        End If
        ' Bug-29478_StopOutDlg not Diplayed_When Application Start_20150805
        OpenNetPosition(STR_EMPTY, DEFAULT_ZERO, DEFAULT_ZERO, DEFAULT_ZERO, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY, STR_EMPTY)

    End Sub
End Class

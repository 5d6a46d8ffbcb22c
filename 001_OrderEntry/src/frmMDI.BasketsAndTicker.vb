' Routes keyboard shortcuts and menu commands on the main MDI window to the forms that handle
' them. CallKeyMappedFunction looks up the pressed key in KeyMapSettings for the active child form
' and falls back to the MDI form's own mappings. It decodes the mapped function text into a class,
' a method and a parameter list, then resolves or creates the target form, shows it and calls the
' method by reflection. GetValue answers named value requests from the current market data. The
' remaining Open methods each open or reuse a single instance of a child form and attach it to
' this window when MdiWindowListStrip is set, while the ticker handlers toggle and persist the
' trade ticker's visibility.
Imports System.Reflection
Imports System.Threading
Imports System.Configuration
Imports GUI
Imports [Constants]
Imports Infrastructure
Imports KeyMaps
Partial Public Class frmMDI
    Inherits Form
    Implements IBaseForm

    ''' <summary>
    ''' To call a function called in menu or toolbar, if short cut is found 
    ''' </summary>
    Public Function CallKeyMappedFunction(ByRef e As System.Windows.Forms.KeyEventArgs) As Boolean
        ' Returns True only when the mapped method is invoked on the resolved form without an
        ' exception. It returns False when key mapping is unavailable or suspended, when no
        ' mapping matches the key, when anything throws, and also after the fallback call on the
        ' MDI form in the MissingMethodException path.
        Dim objKeyMapping As KeyMaps.FormKeyMapping
        Dim strFunctionName As String
        Dim lenmBindingFlags As BindingFlags
        Dim blnIsFormShown As Boolean = False
        Dim blnUseMdiForm As Boolean = False
        Dim objForm As IBaseForm = Nothing
        Dim objBaseForm As IBaseForm = Nothing
        Dim strFormName As String = Nothing
        Dim strClassName As String = Nothing
        Dim strMethodName As String = Nothing
        Dim strParams As String() = Nothing
        Dim objParams As Object() = Nothing
        Try
            Logger.WriteLog("Key mapped function: " & e.KeyData.ToString() & " Key value: " & e.KeyValue.ToString())
            ' The lookup runs only when the settings and their form key mapping collection exist
            ' and mapping is not suspended; otherwise nothing is done and False is returned.
            If KeyMapSettings IsNot Nothing AndAlso KeyMapSettings.FormKeyMappingCollection IsNot Nothing AndAlso Not IsKeyMappingSuspended Then
                ' Holding the lock on KeyMapSettings for the whole lookup, form resolution and
                ' invocation serializes concurrent callers against the shared settings object.
                SyncLock KeyMapSettings
                    ' Mappings are keyed by form name plus the integer key data. An active MDI
                    ' child that implements IBaseForm is tried first and its own mapping wins.
                    ' Only when it has none is the MDI form's mapping used, and blnUseMdiForm
                    ' records that fallback so a later step can redirect the call to this form.
                    If ActiveMdiChild IsNot Nothing AndAlso IsOfInterface(ActiveMdiChild, GetType(IBaseForm)) Then
                        ' objForm is the form the method will be invoked on and may be replaced
                        ' below; objBaseForm stays the form whose values feed GetParameterValues.
                        objForm = CType(ActiveMdiChild, IBaseForm)
                        objBaseForm = CType(ActiveMdiChild, IBaseForm)
                        strFormName = ActiveMdiChild.Name
                        Dim lintKeyData As Integer = CInt(e.KeyData)
                        objKeyMapping = KeyMapSettings.GetFormKeyCombination(strFormName, CInt(e.KeyData))
                        If objKeyMapping Is Nothing Then
                            blnUseMdiForm = True
                            strFormName = Me.Name
                            objKeyMapping = KeyMapSettings.GetFormKeyCombination(strFormName, CInt(e.KeyData))
                        End If
                    Else
                        ' With no suitable active child, the MDI form is both the lookup key and
                        ' the invocation target.
                        objForm = Me
                        objBaseForm = Me
                        strFormName = Me.Name
                        objKeyMapping = KeyMapSettings.GetFormKeyCombination(strFormName, CInt(e.KeyData))
                    End If

                    ' Ctrl+F8 and F8 set the own-trades filter on an already registered trades
                    ' form. Ctrl+F8 stores the opposite of IsOwnTradesFiltered and F8 stores the
                    ' same value; for example, with IsOwnTradesFiltered False, Ctrl+F8 sets
                    ' IsOwnFiltered to True and F8 sets it to False. The same rule is applied
                    ' again to the target form further down.
                    If objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = (Keys.Control Or Keys.F8) Then
                        If MDIChildrenCollection IsNot Nothing AndAlso MDIChildrenCollection("ListTradesFormName") IsNot Nothing Then
                            Dim objListTrades As frmListTrades = CType(MDIChildrenCollection("ListTradesFormName"), frmListTrades)
                            If Not IsOwnTradesFiltered Then
                                ListTradesForm.IsOwnFiltered = True
                            Else
                                ListTradesForm.IsOwnFiltered = False
                            End If
                        End If
                    ElseIf objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = Keys.F8 Then
                        If MDIChildrenCollection IsNot Nothing AndAlso MDIChildrenCollection("ListTradesFormName") IsNot Nothing Then
                            Dim objListTrades As frmListTrades = CType(MDIChildrenCollection("ListTradesFormName"), frmListTrades)
                            If Not IsOwnTradesFiltered Then
                                ListTradesForm.IsOwnFiltered = False
                            Else
                                ListTradesForm.IsOwnFiltered = True
                            End If
                        End If
                    End If

                    ' Ctrl+F3 and F3 follow the same rule for the orders list using
                    ' IsOwnOrdersFiltered: Ctrl+F3 stores its negation and F3 stores it unchanged.
                    If objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = (Keys.Control Or Keys.F3) Then
                        If MDIChildrenCollection IsNot Nothing AndAlso MDIChildrenCollection("ListOrdersFormName") IsNot Nothing Then
                            Dim objListOrders As frmListOrders = CType(MDIChildrenCollection("ListOrdersFormName"), frmListOrders)
                            If IsOwnOrdersFiltered Then
                                ListOrdersForm.IsOwnFiltered = False
                            Else
                                ListOrdersForm.IsOwnFiltered = True
                            End If
                        End If
                    ElseIf objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = Keys.F3 Then
                        If MDIChildrenCollection IsNot Nothing AndAlso MDIChildrenCollection("ListOrdersFormName") IsNot Nothing Then
                            Dim objListOrders As frmListOrders = CType(MDIChildrenCollection("ListOrdersFormName"), frmListOrders)
                            If IsOwnOrdersFiltered Then
                                ListOrdersForm.IsOwnFiltered = True
                            Else
                                ListOrdersForm.IsOwnFiltered = False
                            End If
                        End If
                    End If

                    ' The mapping's action code selects an entry in ActionMasterCollection. Its
                    ' FunctionName text encodes an optional class name, a method name, and a
                    ' comma-separated parameter list between the ParameterStart and ParameterEnd
                    ' markers.
                    If objKeyMapping IsNot Nothing Then
                        strFunctionName = KeyMapSettings.ActionMasterCollection.ActionMaster(objKeyMapping.ActionCode).FunctionName.ToString()
                        ' Every occurrence of the text ReplaceFrom is rewritten to ReplaceTo
                        ' before any marker is searched, so the parsing below works on the
                        ' rewritten text.
                        strFunctionName = strFunctionName.Replace("ReplaceFrom", "ReplaceTo")
                        ' A class part is taken only when ClassSeparator appears after position 0
                        ' with non-blank text before it. The text is then split on periods: the
                        ' first piece becomes the class name, and the second piece, trimmed and
                        ' cut at ParameterStart, becomes the method name. Pieces after the second
                        ' are ignored.
                        If strFunctionName.IndexOf("ClassSeparator") > 0 AndAlso strFunctionName.Substring(0, strFunctionName.IndexOf("ClassSeparator")).Trim().Length > 0 Then
                            Dim strParts As String() = strFunctionName.Split(New Char() {"."c})
                            If strParts.Length >= 1 Then strClassName = strParts(0)
                            If strParts.Length >= 2 Then strMethodName = strParts(1).Trim().Substring(0, strParts(1).Trim().IndexOf("ParameterStart"))
                        Else
                            ' Without a class part the method name is everything before
                            ' ParameterStart; for example, DoWorkParameterStartA,BParameterEnd
                            ' yields DoWork.
                            strMethodName = strFunctionName.Substring(0, strFunctionName.IndexOf("ParameterStart"))
                        End If
                        ' The parameter text starts right after the "ParameterStart" marker and
                        ' ends before "ParameterEnd". If "ParameterEnd" is missing, the length is
                        ' negative and Substring throws. The outer handler then logs it and the
                        ' function returns False.
                        strParams = strFunctionName.Substring(strFunctionName.IndexOf("ParameterStart", 0) + "ParameterStart".Length, strFunctionName.IndexOf("ParameterEnd", 0) - (strFunctionName.IndexOf("ParameterStart", 0) + "ParameterStart".Length)).Split(New Char() {","c})
                        ' For DoWorkParameterStartA,BParameterEnd the parameter text starts at
                        ' index 20 (6 characters for DoWork plus 14 for the marker) and
                        ' ParameterEnd is found at 23. The 3 characters A,B therefore split into
                        ' two strings. An empty list between the markers yields one empty string,
                        ' not an empty array. Values are resolved against objBaseForm, the
                        ' originally active form, not the target resolved below.
                        objParams = GetParameterValues(objBaseForm, strParams)

                        ' With a class name, the target form is resolved in this order: this MDI
                        ' form when the name matches its Name ignoring case, then an open form
                        ' found by name, then the MDI children collection when it has entries.
                        If strClassName IsNot Nothing AndAlso strClassName.Trim().Length > 0 Then
                            Dim objTargetForm As Object
                            If strClassName.Trim().ToUpper() = Me.Name.ToUpper() Then
                                objTargetForm = Me
                            Else
                                objTargetForm = GetOpenFormByName(strClassName)
                                If objTargetForm Is Nothing AndAlso MDIChildrenCollection IsNot Nothing AndAlso MDIChildrenCollection.Count > 0 Then objTargetForm = MDIChildrenCollection(strClassName)
                            End If

                            ' When nothing is open under that name, the known list forms fall back
                            ' to the form properties held by this class, and any other name is
                            ' instantiated through CreateFormByName.
                            If objTargetForm Is Nothing Then
                                If strClassName = "ListOrdersFormName" Then
                                    objTargetForm = ListOrdersForm
                                ElseIf strClassName = "ListTradesFormName" Then
                                    If ListTradesForm IsNot Nothing Then objTargetForm = ListTradesForm
                                ElseIf strClassName = "ListFormAName" Then
                                    objTargetForm = ListFormA
                                ElseIf strClassName = "ListFormBName" Then
                                    objTargetForm = ListFormB
                                ElseIf strClassName = "ListFormCName" Then
                                    objTargetForm = ListFormC
                                Else
                                    objTargetForm = CreateFormByName(strClassName)
                                End If
                                Try
                                    ' A target that is not yet open is marked as shown and gets
                                    ' SetFormDetails unless its type full name equals this form's
                                    ' Name. When its type matches, the trades or orders filter is
                                    ' applied by the key rules above, and the form is then shown.
                                    ' Any exception here is caught and the invocation still goes
                                    ' ahead.
                                    If objTargetForm IsNot Nothing Then
                                        If Not IsFormAlreadyOpen(objTargetForm.GetType(), True, False, False) Then
                                            blnIsFormShown = True
                                            If objTargetForm.GetType().FullName <> Me.Name Then CType(objTargetForm, GUI.cmpForm).SetFormDetails()
                                            If objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = (Keys.Control Or Keys.F8) Then
                                                If IsOwnTradesFiltered Then
                                                    If objTargetForm.GetType().FullName = "ListTradesFormName" Then CType(objTargetForm, frmListTrades).IsOwnFiltered = False
                                                Else
                                                    If objTargetForm.GetType().FullName = "ListTradesFormName" Then CType(objTargetForm, frmListTrades).IsOwnFiltered = True
                                                End If
                                            ElseIf objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = Keys.F8 Then
                                                If IsOwnTradesFiltered Then
                                                    If objTargetForm.GetType().FullName = "ListTradesFormName" Then CType(objTargetForm, frmListTrades).IsOwnFiltered = True
                                                Else
                                                    If objTargetForm.GetType().FullName = "ListTradesFormName" Then CType(objTargetForm, frmListTrades).IsOwnFiltered = False
                                                End If
                                            End If
                                            If objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = (Keys.Control Or Keys.F3) Then
                                                If IsOwnOrdersFiltered Then
                                                    If objTargetForm.GetType().FullName = "ListOrdersFormName" Then CType(objTargetForm, frmListOrders).IsOwnFiltered = False
                                                Else
                                                    If objTargetForm.GetType().FullName = "ListOrdersFormName" Then CType(objTargetForm, frmListOrders).IsOwnFiltered = True
                                                End If
                                            ElseIf objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = Keys.F3 Then
                                                If IsOwnOrdersFiltered Then
                                                    If objTargetForm.GetType().FullName = "ListOrdersFormName" Then CType(objTargetForm, frmListOrders).IsOwnFiltered = True
                                                Else
                                                    If objTargetForm.GetType().FullName = "ListOrdersFormName" Then CType(objTargetForm, frmListOrders).IsOwnFiltered = False
                                                End If
                                            End If
                                            CType(objTargetForm, Form).Show()
                                        End If
                                    End If
                                Catch exForm As Exception
                                End Try
                            Else
                                ' An already open form whose type full name is ListFormAName has
                                ' its in-memory-data flag cleared and logged before the method
                                ' call.
                                If objTargetForm IsNot Nothing AndAlso objTargetForm.GetType().FullName = "ListFormAName" Then
                                    If ListFormA IsNot Nothing Then
                                        ListFormA.mlbIsInMemoryDataUpdated = False
                                        Logger.WriteLog("In memory data updated: " & CStr(ListFormA.mlbIsInMemoryDataUpdated))
                                    End If
                                End If
                            End If
                            ' The four list forms count as shown even when they were already open,
                            ' which later keeps AddTabPage from being called for them.
                            If objTargetForm IsNot Nothing AndAlso (CType(objTargetForm, Form).Name = "ListOrdersFormName" OrElse CType(objTargetForm, Form).Name = "ListTradesFormName" OrElse CType(objTargetForm, Form).Name = "ListFormAName" OrElse CType(objTargetForm, Form).Name = "ListFormBName") Then blnIsFormShown = True
                            ' The resolved target replaces objForm. When nothing resolved and the
                            ' key mapping came from the MDI fallback, the call goes to this form;
                            ' otherwise objForm stays the active child.
                            If objTargetForm IsNot Nothing Then
                                objForm = CType(objTargetForm, IBaseForm)
                            Else
                                If blnUseMdiForm Then objForm = Me
                            End If
                        Else
                            If blnUseMdiForm Then objForm = Me
                        End If

                        ' DeclaredOnly limits the search to members declared on the object's
                        ' runtime type itself, so a method inherited from a base form is not found
                        ' and raises MissingMethodException. Static and NonPublic allow shared and
                        ' private methods to be invoked.
                        lenmBindingFlags = BindingFlags.DeclaredOnly Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.InvokeMethod
                        Try
                            Try
                                ' Before invocation, SetFormDetails runs when the form's type full
                                ' name differs from this form's Name and the form is not open in a
                                ' tab. The trades and orders filters are then applied once more
                                ' with the same key rules, and the form is shown. Failures in this
                                ' preparation are caught so the method call still runs.
                                If objForm.GetType().FullName <> Me.Name AndAlso Not CType(objForm, GUI.cmpForm).IS_OpenInTab Then CType(objForm, GUI.cmpForm).SetFormDetails()
                                If objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = (Keys.Control Or Keys.F8) Then
                                    If IsOwnTradesFiltered Then
                                        If objForm.GetType().FullName = "ListTradesFormName" Then CType(objForm, frmListTrades).IsOwnFiltered = False
                                    Else
                                        If objForm.GetType().FullName = "ListTradesFormName" Then CType(objForm, frmListTrades).IsOwnFiltered = True
                                    End If
                                ElseIf objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = Keys.F8 Then
                                    If IsOwnTradesFiltered Then
                                        If objForm.GetType().FullName = "ListTradesFormName" Then CType(objForm, frmListTrades).IsOwnFiltered = True
                                    Else
                                        If objForm.GetType().FullName = "ListTradesFormName" Then CType(objForm, frmListTrades).IsOwnFiltered = False
                                    End If
                                End If
                                If objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = (Keys.Control Or Keys.F3) Then
                                    If IsOwnOrdersFiltered Then
                                        If objForm.GetType().FullName = "ListOrdersFormName" Then CType(objForm, frmListOrders).IsOwnFiltered = False
                                    Else
                                        If objForm.GetType().FullName = "ListOrdersFormName" Then CType(objForm, frmListOrders).IsOwnFiltered = True
                                    End If
                                ElseIf objKeyMapping IsNot Nothing AndAlso objKeyMapping.KeyData = Keys.F3 Then
                                    If IsOwnOrdersFiltered Then
                                        If objForm.GetType().FullName = "ListOrdersFormName" Then CType(objForm, frmListOrders).IsOwnFiltered = True
                                    Else
                                        If objForm.GetType().FullName = "ListOrdersFormName" Then CType(objForm, frmListOrders).IsOwnFiltered = False
                                    End If
                                End If
                                CType(objForm, Form).Show()
                                Logger.WriteLog("Key mapped function: " & CType(objForm, Form).Name)
                            Catch exShow As Exception
                            End Try
                            ' Reading Handle creates the window handle if it does not exist yet; a
                            ' non-positive value makes the thread pause 500 ms before the
                            ' reflective call.
                            If CType(objForm, Form).Handle.ToInt64() <= 0 Then Thread.Sleep(500)
                            ' The method named in the mapping is invoked on objForm with the
                            ' parameter values computed earlier; its return value is discarded.
                            objForm.GetType().InvokeMember(strMethodName, lenmBindingFlags, Nothing, objForm, objParams)
                            ' Only a form whose handle hash code differs from this MDI form's, and
                            ' which was not marked as shown above, is added as a tab page.
                            If CType(objForm, Form).Handle.GetHashCode() <> Me.Handle.GetHashCode() Then
                                If Not blnIsFormShown Then AddTabPage(CType(objForm, GUI.cmpForm), True)
                            End If
                            Return True
                        Catch exMissing As MissingMethodException
                            Logger.WriteLog("Method not found: " & exMissing.Message)
                            Me.GetType().InvokeMember(strMethodName, lenmBindingFlags, Nothing, Me, objParams)
                        End Try
                    End If
                End SyncLock
                ' This short pause runs after the lock is released, and only on paths that did not
                ' already return True inside it.
                Thread.Sleep(5)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in key mapped function: " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Answers named value requests through IBaseForm by comparing the trimmed, upper-cased name
    ''' against known keys. For EXCHANGE and TOKEN, the equity fields are used when
    ''' MarketData.MARKET equals MKT_EQUITY_VALUE and the feed fields otherwise. NEXTLOTNO and
    ''' MARKET return market data directly, and any other name returns Nothing. A Nothing name
    ''' throws at the first Trim.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        If (pstrName.Trim.ToUpper = "NEXTLOTNO".Trim.ToUpper) Then
            Return MarketData.NextLotNumber
        ElseIf (pstrName.Trim.ToUpper = KeyMapConstants.EXCHANGE.Trim.ToUpper) Then
            If (MarketData.MARKET = MKT_EQUITY_VALUE) Then
                Return FormatControl.GetExchangeId(MarketData.EQUITY_EXCHANGE)
            Else
                Return FormatControl.GetExchangeId(MarketData.FEED_EXCHANGE)
            End If
        ElseIf (pstrName.Trim.ToUpper = KeyMapConstants.TOKEN.Trim.ToUpper) Then
            If (MarketData.MARKET = MKT_EQUITY_VALUE) Then
                Return MarketData.TOKEN
            Else
                Return MarketData.FEED_TOKEN
            End If
        ElseIf (pstrName.Trim.ToUpper = KeyMapConstants.MARKET.Trim.ToUpper) Then
            Return MarketData.MARKET
        Else
            Return Nothing
        End If

    End Function
#Region "From Mainmenu Modified"

    Private Sub tsmUploadBulkOrders_Click(sender As Object, e As EventArgs)
        OpenUploadBulkOrders(Nothing)
    End Sub

    ''' <summary>
    ''' Opens or reuses the bulk order upload form and seeds it with the currently selected script.
    ''' For example, a current exchange-market text of ABC-DEF contains a hyphen, so lstrSecond
    ''' becomes EQ- and lintMarket becomes 1. An already open form then receives EQ- and the order
    ''' list, while a newly shown form receives neither.
    ''' </summary>
    Public Sub OpenUploadBulkOrders(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim lstrSecond As String, lstrOriginalExchgMarket As String
        Dim objScript As Collections.ArrayList = Nothing
        Dim lintMarket As Integer = 0
        Dim lintBuysellIndicator As Integer = 1
        Dim lintCurrentMarket As Integer = 0
        Dim lblnMouseWheel As Boolean
        Dim lblnFlag1 As Boolean = False
        Dim lblnFlag2 As Boolean = False
        Dim lblnFlag3 As Boolean = False
        Dim lblnFlag4 As Boolean = False
        Dim lblnFlag5 As Boolean = False
        Dim lblnFlag6 As Boolean = False
        lblnMouseWheel = False
        ' GetCurrentKeys returns the current exchange-market text. An empty result leaves
        ' objScript as Nothing, so the form below is given no order list.
        lstrSecond = GetCurrentKeys(Nothing, lintCurrentMarket, lblnMouseWheel, lblnFlag1, lblnFlag2, lblnFlag3, lblnFlag4, lblnFlag5, lblnFlag6)
        lstrOriginalExchgMarket = lstrSecond
        If (Not String.IsNullOrEmpty(lstrSecond)) Then
            If (lstrSecond.IndexOf("-") >= 0) Then
                lstrSecond = "EQ-"
                lintMarket = 1
            End If


            objScript = GetCurrentlySelectedScript(lstrSecond, lintBuysellIndicator, lintMarket, False, "ReplaceTo", False, False, False, False, False, False, False)
            ' When no script is selected, a single blank order is built: cash when lintMarket
            ' equals MKT_EQUITY_VALUE, derivatives otherwise. It carries the buy/sell indicator
            ' and market held at this point, so the list always has at least one entry.
            If (objScript Is Nothing OrElse objScript.Count = 0) Then
                Dim lobjItem As OrderEntry.OrderInfo
                If (lintMarket = MKT_EQUITY_VALUE) Then
                    lobjItem = New OrderEntry.CashOrderInfo
                Else
                    lobjItem = New OrderEntry.DerivativesOrderInfo
                End If
                lobjItem.BuySellIndicator = lintBuysellIndicator
                lobjItem.Market = lintMarket
                objScript = New Collections.ArrayList
                objScript.Add(lobjItem)
            End If
            ' Only the first entry is flagged UsedForBulkOrders.
            If (objScript.Count > 0) Then
                Dim lclsOrderInfo As OrderEntry.OrderInfo = objScript(0)
                lclsOrderInfo.UsedForBulkOrders = True
            End If
        End If
        Dim objfrmUploadBulkOrders = New frmUploadBulkOrders

        ' An open upload form is taken from MDIChildrenCollection under its FORM_BULK_ORDER_UPLOAD
        ' key and refreshed with the exchange market and the order list.
        If (IsFormAlreadyOpen(GetType(frmUploadBulkOrders), True, False, False) = True) Then
            objfrmUploadBulkOrders = MDIChildrenCollection.Item((FormMDiChildrenList.FORM_BULK_ORDER_UPLOAD))
            objfrmUploadBulkOrders.setExchangeMarket(lstrSecond)

            objfrmUploadBulkOrders.DisplayOrderControl(True, objScript)
        Else


            ' When MdiWindowListStrip is set, the new form is owned by this window and marked as
            ' not open in a tab before it is shown.
            If (MdiWindowListStrip = True) Then
                objfrmUploadBulkOrders.Owner = Me
                objfrmUploadBulkOrders.IS_OpenInTab = False
            End If
            objfrmUploadBulkOrders.Show()
            ' The exchange market is pushed to a new form only after Show, and only when it is not
            ' the EQ- substitute.
            If (lstrSecond IsNot Nothing AndAlso Not lstrSecond = "EQ-") Then
                If (lstrSecond.Contains("EQ-")) Then
                    lstrSecond = lstrSecond.Substring(0, lstrSecond.Length - 1)
                End If
                objfrmUploadBulkOrders.setExchangeMarket(lstrSecond)
            End If
            ' The order list is displayed on a new form only when the original exchange-market
            ' text was non-empty and had no hyphen.
            If Not String.IsNullOrEmpty(lstrOriginalExchgMarket) Then
                If (lstrOriginalExchgMarket.IndexOf("-") >= 0) Then

                Else
                    objfrmUploadBulkOrders.DisplayOrderControl(True, objScript)
                End If
            End If
        End If
    End Sub
#End Region
#Region "Create Basket"
    Private Sub tsmCreateBasket_Click()
        OpenCreateBasket(Nothing)
    End Sub

    Private Sub tsmlCreateBasketOrder_Click()
        OpenAddBasketOrder(Nothing)
    End Sub

    ''' <summary>
    ''' Reuses an open basket list form by fetching it from MDIChildrenCollection under
    ''' FORM_LIST_BASKET. Otherwise a new one is owned by this window when MdiWindowListStrip is
    ''' set, and is then shown.
    ''' </summary>
    Public Sub OpenCreateBasket(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim objfrmListBasket = New frmListBasket
        If (IsFormAlreadyOpen(GetType(frmListBasket), True, False, False) = True) Then
            objfrmListBasket = MDIChildrenCollection.Item((FormMDiChildrenList.FORM_LIST_BASKET))
        Else


            If (MdiWindowListStrip = True) Then
                objfrmListBasket.Owner = Me
                objfrmListBasket.IS_OpenInTab = False
            End If
            objfrmListBasket.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same open-or-reuse pattern for the add basket orders form, keyed by
    ''' FORM_CREATE_BASKET_ORDER; the reused form receives no further calls.
    ''' </summary>
    Public Sub OpenAddBasketOrder(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim objfrmCreateBasketOrder = New frmAddBasketOrders
        If (IsFormAlreadyOpen(GetType(frmAddBasketOrders), True, False, False) = True) Then
            objfrmCreateBasketOrder = MDIChildrenCollection.Item((FormMDiChildrenList.FORM_CREATE_BASKET_ORDER))
        Else


            If (MdiWindowListStrip = True) Then
                objfrmCreateBasketOrder.Owner = Me
                objfrmCreateBasketOrder.IS_OpenInTab = False
            End If
            objfrmCreateBasketOrder.Show()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Attached to the server market watch form's MarketWatchDeleted event in OpenDownloadServerMW,
    ''' receiving an integer market watch id.
    ''' </summary>
    Public Sub DeleteMarketWatch(ByVal pintMarketWatchId As Integer)
        For lintIndex As Integer = 0 To MarketWatchList.Count - 1
            If MarketWatchList(lintIndex) IsNot Nothing Then
            End If
        Next
    End Sub

    Private Sub tsmAdminOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenAdminOptions(Nothing)
    End Sub

    Private Sub tsmSendAdminMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenSendAdminMessages(Nothing)
    End Sub

    Private Sub tsmUserBankDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenUserBankDetails(Nothing)
    End Sub

    ''' <summary>
    ''' Forms opened this way return early when an instance is already open. Unlike the basket
    ''' forms, they become MDI children through MdiParent when MdiWindowListStrip is set.
    ''' </summary>
    Private Sub OpenUserBankDetails(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If (IsFormAlreadyOpen(GetType(frmUserBankDetails), True, False, False)) Then Return
        Dim objfrmUserBankDetails = New frmUserBankDetails
        If (MdiWindowListStrip) Then objfrmUserBankDetails.MdiParent = Me
        objfrmUserBankDetails.Show()
    End Sub

    Private Sub tsmAddDMatAccountNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenAddDMatAccountNumber(Nothing)
    End Sub

    Private Sub OpenAddDMatAccountNumber(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If (IsFormAlreadyOpen(GetType(frmAddDMatAccountNumber), True, False, False)) Then Return
        Dim objfrmAddDMatAccountNumber = New frmAddDMatAccountNumber
        If (MdiWindowListStrip) Then objfrmAddDMatAccountNumber.MdiParent = Me
        objfrmAddDMatAccountNumber.Show()
    End Sub

    Private Sub tsmContractZALVITRO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenContractZALVITRO(Nothing)
    End Sub

    Private Sub OpenContractZALVITRO(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' Besides the usual single-instance check, the contract form gets its MyText set before it
        ' is shown.
        If (IsFormAlreadyOpen(GetType(Search.frmContractZALVITRO), True, False, False)) Then Return
        Dim objfrmContractZALVITRO = New Search.frmContractZALVITRO
        objfrmContractZALVITRO.MyText = "ContractZALVITROTitle"
        If (MdiWindowListStrip) Then objfrmContractZALVITRO.MdiParent = Me
        objfrmContractZALVITRO.Show()
    End Sub

    Private Sub tsmDownloadClientMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenDownloadClientMaster(Nothing)
    End Sub

    Public Sub OpenDownloadClientMaster(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' The form is shown modally with no single-instance check. ShowDialog blocks until the
        ' form closes, and Dispose is needed because a form closed after ShowDialog is hidden
        ' rather than disposed.
        Dim objfrmDownloadClientMaster = New frmDownloadClientMaster
        objfrmDownloadClientMaster.ShowDialog()
        objfrmDownloadClientMaster.Dispose()
    End Sub

    Public Sub OpenDownloadServerMW(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If (IsFormAlreadyOpen(GetType(ZALRORO.FrmServerMWtoLDBMW), True, False, False)) Then Return
        ' The server market watch form is constructed with the local database objects, and its
        ' MarketWatchDeleted event is wired to DeleteMarketWatch before the form is shown.
        Dim objfrmServerMW = New ZALRORO.FrmServerMWtoLDBMW(LocalDatabase, LocalDatabaseUser, LocalDatabaseOption)
        AddHandler objfrmServerMW.MarketWatchDeleted, AddressOf DeleteMarketWatch
        If (MdiWindowListStrip) Then objfrmServerMW.MdiParent = Me
        objfrmServerMW.Show()
    End Sub

    Public Sub OpenCharts(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' The chart opens for the legs key currently selected in the current market watch, so
        ' CurrentMarketWatch must be set when this runs.
        OpenChart(CurrentMarketWatch.MarketWatchHelper.getCurrentlySelectedLegsKey())
    End Sub

    Private Sub tsmListSpotPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenListSpotPrice(Nothing)
    End Sub

    Public Sub OpenListSpotPrice(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If (IsFormAlreadyOpen(GetType(frmListSpotPrice), True, False, False)) Then Return
        Dim objfrmListSpotPrice = New frmListSpotPrice
        If (MdiWindowListStrip) Then objfrmListSpotPrice.MdiParent = Me
        objfrmListSpotPrice.Show()
    End Sub

    Private Sub tsmDownloadUserPayoutTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenDownloadUserPayoutTransaction(Nothing)
    End Sub

    Public Sub OpenDownloadUserPayoutTransaction(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        If (IsFormAlreadyOpen(GetType(frmDownloadUserPayoutTransaction), True, False, False)) Then Return
        Dim objfrmDownloadUserPayoutTransaction = New frmDownloadUserPayoutTransaction
        If (MdiWindowListStrip) Then objfrmDownloadUserPayoutTransaction.MdiParent = Me
        objfrmDownloadUserPayoutTransaction.Show()
    End Sub

    Private Sub tsmClientMasters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenClientMasters(Nothing)
    End Sub

    Public Sub OpenClientMasters(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' Opens the client masters form once. Each column's filter choices are filled from
        ' ClientMastersController.GetColumnDetailsInArray for the matching user field, and
        ' ListClientMasterDetailsAll loads the rows before Show, so the form appears already
        ' populated.
        If (IsFormAlreadyOpen(GetType(frmClientMasters), True, False, False)) Then Return
        Dim objController As ClientMastersController
        Dim objfrmClientMasters = New frmClientMasters
        If (MdiWindowListStrip) Then objfrmClientMasters.MdiParent = Me
        objController = New ClientMastersController(mobjClientLoginDetailBean.UserId)
        objfrmClientMasters.olvcLoginId.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_LoginId)
        objfrmClientMasters.olvcBackOfficeId.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_BackOfficeId)
        objfrmClientMasters.olvcFirstName.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_FirstName)
        objfrmClientMasters.olvcLastName.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_LastName)
        objfrmClientMasters.olvcStatus.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_Status)
        objfrmClientMasters.olvcType.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_Type)
        objfrmClientMasters.olvcCreatedAt.Choices = ClientMastersController.GetColumnDetailsInArray(Constants.UserBean.f_CreatedAt)
        objfrmClientMasters.ListClientMasterDetailsAll()
        objfrmClientMasters.Show()
    End Sub

#Region "TickerSettings"
    ''' <summary>
    ''' Shared property, so one color collection is common to every frmMDI instance.
    ''' </summary>
    Public Shared Property InheritedListColorInfoHash As MyColorConfiguration.ColorInfoCollection

    ''' <summary>
    ''' Each time the ticker menu opens, only the item that would change the current state is
    ''' visible: minimize while the ticker is shown, maximize while it is hidden.
    ''' </summary>
    Private Sub tsmTicker_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tsmMinimizeTicker.Visible = TradeTickerSettings.ShowTradeTicker
        tsmMaximizeTicker.Visible = Not TradeTickerSettings.ShowTradeTicker
    End Sub

    Private Sub tsmlMinimizeTicker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hides the ticker, swaps which of the two items is visible, and persists the new flag for
        ' the logged-in user.
        TradeTickerSettings.ShowTradeTicker = False
        tsmlMaximizeTicker.Visible = Not TradeTickerSettings.ShowTradeTicker
        tsmlMinimizeTicker.Visible = TradeTickerSettings.ShowTradeTicker
        ' Save the ticker setting in db
        UserSettings.OpenTable(triggerEntities, mobjClientLoginDetailBean.UserId)
        UserSettings.SetValueForKey(triggerEntities, mobjClientLoginDetailBean.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker)
    End Sub

    Private Sub tsmlMaximizeTicker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Mirror of the minimize handler: shows the ticker, swaps item visibility and persists
        ' True for the user through the same two calls.
        TradeTickerSettings.ShowTradeTicker = True
        tsmlMaximizeTicker.Visible = Not TradeTickerSettings.ShowTradeTicker
        tsmlMinimizeTicker.Visible = TradeTickerSettings.ShowTradeTicker

        UserSettings.OpenTable(triggerEntities, mobjClientLoginDetailBean.UserId)
        UserSettings.SetValueForKey(triggerEntities, mobjClientLoginDetailBean.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker)
    End Sub

#End Region

    Public Sub RemoveHandlerForScrolling(ByVal childForm As cmpForm, ByVal pblnIsFormOpen As Boolean)
        ' Both scrolling helpers ignore their arguments and only detach or attach the market watch
        ' control's scrolling handlers.
        UCMarketWatch.RemoveHandlerForScrolling()
    End Sub

    Public Sub AddHandlerForScrolling(ByVal childForm As cmpForm, ByVal pblnIsFormOpen As Boolean)
        UCMarketWatch.AddHandlerForScrolling()
    End Sub

End Class

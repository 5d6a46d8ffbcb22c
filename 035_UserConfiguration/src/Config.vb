' Shared helpers for the user configuration screens. They fill and read an order-type list box,
' map category and margin-type names to stored codes and back, and load text values into date
' pickers and check boxes. They also open a contract search form and a docked window. The search
' form lives in a variable the caller passes by reference; it is reused when exchange, market and
' caller match, and its SelectionFinished event is routed back to the caller by reflection through
' a method name the caller supplies. The docking manager and its window content are module fields
' that each CreateDockingWindow call overwrites.
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports Constants

Module CommonUtilities

#Region " Properties "

    ''' <summary>
    ''' Holds the manager from the most recent CreateDockingWindow call; a new call replaces it
    ''' here.
    ''' </summary>
    Private dockManager As Crownwood.Magic.Docking.DockingManager
    Private dockWindowContent As Crownwood.Magic.Docking.WindowContent

#End Region

#Region "UserGroup"

    ''' <summary>
    ''' Refills the list in a fixed order: intraday, delivery, MTF, PTST. SetSelectedFields selects
    ''' rows by these positions (0 to 3), so any reordering or addition here must be mirrored there.
    ''' </summary>
    Public Sub SetCodeTypeText(ByRef cmbExchange As GUI.cmpCombobox, ByRef cmbMarket As GUI.cmpCombobox, ByRef cmbInstrument As GUI.cmpCombobox, ByRef lstOrderTypes As ListBox)

        lstOrderTypes.Items.Clear()

        lstOrderTypes.Items.Add(General.ORDER_TYPE_INTRADAY)
        lstOrderTypes.Items.Add(General.ORDER_TYPE_DELIVERY)
        lstOrderTypes.Items.Add(General.PRODUCT_TYPE_MTF)
        lstOrderTypes.Items.Add(General.PRODUCT_TYPE_PTST)

    End Sub

    ''' <summary>
    ''' Turns each selected item into its stored code by comparing display texts case-insensitively,
    ''' and joins the codes with a.f.뽬뾑() between them. For example, with Intraday and MTF selected,
    ''' the result is the intraday code, the separator, then the MTF code.
    ''' </summary>
    Public Function GetSelectedFields(ByRef lstOrderTypes As ListBox) As String

        Dim selItm = a.f.뽓()
        Dim tmpItm = a.f.뽓()

        For i = 0 To lstOrderTypes.SelectedItems.Count - 1
            If lstOrderTypes.GetItemText(lstOrderTypes.SelectedItems(i)).ToUpper = General.ORDER_TYPE_INTRADAY.ToUpper Then tmpItm = General.ORDER_TYPE_INTRADAY_VALUE
            If lstOrderTypes.GetItemText(lstOrderTypes.SelectedItems(i)).ToUpper = General.ORDER_TYPE_DELIVERY.ToUpper Then tmpItm = General.ORDER_TYPE_DELIVERY_VALUE
            If lstOrderTypes.GetItemText(lstOrderTypes.SelectedItems(i)).ToUpper = General.PRODUCT_TYPE_MTF.ToUpper Then tmpItm = General.PRODUCT_TYPE_MTF_VALUE
            If lstOrderTypes.GetItemText(lstOrderTypes.SelectedItems(i)).ToUpper = General.PRODUCT_TYPE_PTST.ToUpper Then tmpItm = General.PRODUCT_TYPE_PTST_VALUE
            ' The separator is appended only after items that are not last, so a single selection
            ' yields just its code and there is no trailing separator.
            If i = lstOrderTypes.SelectedItems.Count - 1 Then
                selItm &= tmpItm
            Else
                selItm = selItm & tmpItm & a.f.뽬뾑()
            End If
        Next

        Return selItm

    End Function

    ''' <summary>
    ''' Reverses GetSelectedFields: it splits on commas, trims each part and selects the row at the
    ''' fixed index set up by SetCodeTypeText. Rows are only ever selected, never cleared, so
    ''' earlier selections remain, and unknown codes are ignored.
    ''' </summary>
    Public Sub SetSelectedFields(ByVal values As String, ByRef lstOrderTypes As ListBox)

        If values Is Nothing Then Exit Sub

        Dim tmp() As String = values.Split(CChar(","))

        For i As Integer = 0 To tmp.Length - 1
            If tmp(i).Trim = General.ORDER_TYPE_INTRADAY_VALUE Then lstOrderTypes.SetSelected(0, True)
            If tmp(i).Trim = General.ORDER_TYPE_DELIVERY_VALUE Then lstOrderTypes.SetSelected(1, True)
            If tmp(i).Trim = General.PRODUCT_TYPE_MTF_VALUE Then lstOrderTypes.SetSelected(2, True)
            If tmp(i).Trim = General.PRODUCT_TYPE_PTST_VALUE Then lstOrderTypes.SetSelected(3, True)
        Next

    End Sub

    ''' <summary>
    ''' Maps a stored category code to its display name with an exact, case-sensitive match; an
    ''' unknown code returns the starting value unchanged.
    ''' </summary>
    Public Function GetCategoryName(ByVal value As String) As String

        Dim tmp As String = a.f.뽓()

        If value Is Nothing Then Return a.f.뽓()

        Select Case value
            Case General.CTGRY_SECURITIES_VALUE : tmp = General.CTGRY_SECURITIES
            Case General.CTGRY_COMMODITIES_VALUE : tmp = General.CTGRY_COMMODITIES
        End Select

        Return tmp

    End Function

    ''' <summary>
    ''' Inverse of GetCategoryName, except that the name is trimmed and compared upper-cased. Padded
    ''' or differently cased names therefore still match.
    ''' </summary>
    Public Function GetCategoryValue(ByVal name As String) As String

        Dim tmp As String = a.f.뽓()

        If name Is Nothing Then Return a.f.뽓()

        Select Case name.Trim.ToUpper
            Case General.CTGRY_SECURITIES.ToUpper : tmp = General.CTGRY_SECURITIES_VALUE
            Case General.CTGRY_COMMODITIES.ToUpper : tmp = General.CTGRY_COMMODITIES_VALUE
        End Select

        Return tmp

    End Function

    ''' <summary>
    ''' A blank or unparsable string unticks the picker and leaves its Value as it was. Otherwise
    ''' the text is converted with CDate, which parses using the current culture.
    ''' </summary>
    Public Sub SetDateValue(ByRef dtpDate As DateTimePicker, ByVal value As String)

        If Trim(value) = a.f.뽓() Or IsDate(value) = False Then
            dtpDate.Checked = False
        Else
            dtpDate.Value = CDate(value)
        End If

    End Sub

    ''' <summary>
    ''' Ticks the box only when the trimmed text equals a.f.뼾() exactly; any other text unticks it.
    ''' </summary>
    Public Sub SetCheckValue(ByRef chkValue As CheckBox, ByVal value As String)

        If Trim(value) = a.f.뼾() Then
            chkValue.Checked = True
        Else
            chkValue.Checked = False
        End If

    End Sub

#End Region

#Region "UserSecurity"

    ''' <summary>
    ''' The list holds the a.f.뽓() entry followed by the percentage type. The board-lot and
    ''' single-security types, which GetIdFromString and SetIdToString also handle, are not offered
    ''' here.
    ''' </summary>
    Public Sub FillMarginTypeCombo(ByRef cmbMarginType As GUI.cmpCombobox)

        With cmbMarginType
            .Items.Clear()
            .Items.Add(a.f.뽓())
            .Items.Add(General.MARGIN_TYPE_PERCENTAGE)
        End With

    End Sub

    ''' <summary>
    ''' The combo text is upper-cased before comparison, so a case matches only if its name constant
    ''' is itself written in upper case; anything else returns the Case Else value.
    ''' </summary>
    Public Function GetIdFromString(ByRef cmbMarginType As GUI.cmpCombobox) As String

        Dim tmp As String = cmbMarginType.Text.ToUpper

        Select Case tmp
            Case General.MARGIN_TYPE_BOARDLOTAMT : Return General.MARGIN_TYPE_BOARDLOTAMT_VALUE
            Case General.MARGIN_TYPE_SINGLESECURITY : Return General.MARGIN_TYPE_SINGLESECURITY_VALUE
            Case General.MARGIN_TYPE_PERCENTAGE : Return General.MARGIN_TYPE_PERCENTAGE_VALUE
            Case Else : Return a.f.뽆()
        End Select

    End Function

    ''' <summary>
    ''' Writes the upper-cased name for a known code, in the same form GetIdFromString compares
    ''' against; any other code sets the text from a.f.뽓().
    ''' </summary>
    Public Sub SetIdToString(ByRef cmbMarginType As GUI.cmpCombobox, ByVal value As String)

        Dim tmp As String

        Select Case value
            Case General.MARGIN_TYPE_BOARDLOTAMT_VALUE : tmp = General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
            Case General.MARGIN_TYPE_SINGLESECURITY_VALUE : tmp = General.MARGIN_TYPE_SINGLESECURITY.ToUpper
            Case General.MARGIN_TYPE_PERCENTAGE_VALUE : tmp = General.MARGIN_TYPE_PERCENTAGE.ToUpper
            Case Else : tmp = a.f.뽓()
        End Select

        cmbMarginType.Text = tmp

    End Sub

    ''' <summary>
    ''' Clears the five selector fields that ValidateContract later reads; MarketId is left
    ''' unchanged.
    ''' </summary>
    Public Sub ResetContractSelector(ByRef contract As ContractSelector.ContractSelector)

        With contract
            .InstrumentName = a.f.뽓()
            .Symbol = a.f.뽓()
            .ExpiryDate = a.f.뽓()
            .DisplayStrikePrice = a.f.뽓()
            .OptionType = a.f.뽓()
        End With

    End Sub

    ''' <summary>
    ''' A positive displayed strike is multiplied by 100 before validation; for example, 25.5
    ''' becomes "2550". Zero or negative strikes pass through as typed. The short expiry date is
    ''' first converted to its long form by the same script object for the given exchange and
    ''' market.
    ''' </summary>
    Public Function ValidateContract(ByVal contract As ContractSelector.ContractSelector, _
                       ByRef script As UtilityScript, ByVal exchangeId As String) As Boolean

        Dim tmpDisplayStrikePrice As String = contract.DisplayStrikePrice

        If CDbl(tmpDisplayStrikePrice) > 0 Then
            tmpDisplayStrikePrice = CStr(CDbl(tmpDisplayStrikePrice) * 100)
        End If

        Return script.ValidateScript(CInt(exchangeId), _
            contract.MarketId, contract.InstrumentName, script.GetLongExpiryDateForScript(CInt(exchangeId), contract.ExpiryDate, _
            CStr(contract.MarketId)), tmpDisplayStrikePrice, contract.OptionType, contract.Symbol, Nothing, Nothing)

    End Function

#End Region

#Region "Search Form Creation"

    Public Sub ShowContractSearchForm(ByVal script As UtilityScript, ByVal exchangeId As Integer, ByVal marketId As Integer, _
                                ByRef searchForm As Search.frmSearchContracts, _
                                ByVal caller As Object, ByVal mdiParentForm As Form, _
                                ByVal receiveFunctionName As String, _
                                Optional ByVal instrumentName As String = "", Optional ByVal symbol As String = "", _
                                Optional ByVal expiryDate As String = "", Optional ByVal strikePrice As String = "", _
                                Optional ByVal optionType As String = "", Optional ByVal searchNow As Boolean = True)

        Try

            ' An open form is reused only when exchange, market and caller (compared by reference)
            ' all match. In that case only the receive function name and the search criteria are
            ' refreshed.
            If (Not searchForm Is Nothing) AndAlso (Not searchForm.IsDisposed) Then
                If searchForm.ExchangeId = exchangeId AndAlso searchForm.MarketId = marketId AndAlso caller Is searchForm.Caller Then
                    searchForm.Show()
                    searchForm.Focus()
                    searchForm.ExchangeId = exchangeId
                    searchForm.MarketId = marketId
                    searchForm.ReceiveFunctionName = receiveFunctionName
                    searchForm.FindScrip(instrumentName, symbol, expiryDate, strikePrice, optionType, searchNow)
                    Exit Sub
                End If
            End If

            ' Otherwise the old form is unhooked before closing, so it can no longer raise
            ' SelectionFinished into OnSearchSelectionFinished. The new form then replaces it in
            ' the caller's variable.
            If (Not searchForm Is Nothing) Then
                RemoveHandler searchForm.SelectionFinished, AddressOf OnSearchSelectionFinished
                searchForm.Close()
                searchForm = Nothing
            End If

            searchForm = New Search.frmSearchContracts

            If mdiParentForm IsNot Nothing Then searchForm.MdiParent = mdiParentForm

            searchForm.Caller = caller
            searchForm.ReceiveFunctionName = receiveFunctionName
            searchForm.MultiSelect = False

            If (Not script Is Nothing) Then
                ' Expiry lists are loaded only when a script object is given and the market id is
                ' above the equity value and is not the EGR value.
                If (marketId > General.MKT_EQUITY_VALUE) AndAlso (marketId <> General.MKT_EGR_VALUE) Then
                    searchForm.ExpiryDates = script.FetchScriptExpiryDates(CStr(exchangeId), CStr(marketId))
                    searchForm.LongExpiryDates = script.FetchScriptLongExpiryDates(CStr(exchangeId), CStr(marketId))
                End If
            End If

            If (Not caller Is Nothing) Then
                ' For callers whose ToString matches either of two values, the form is locked to
                ' the given exchange and market.
                If caller.ToString = a.f.뽥뼥() OrElse _
                    caller.ToString = a.f.뽥뽸() Then
                    searchForm.FixExchange()
                    searchForm.FixMarket()
                End If
            End If

            searchForm.Show()
            searchForm.Focus()
            ' Exchange and market are assigned before FindScrip, so the search runs with the
            ' requested ids.
            searchForm.ExchangeId = exchangeId
            searchForm.MarketId = marketId
            searchForm.FindScrip(instrumentName, symbol, expiryDate, strikePrice, optionType, searchNow)
            searchForm.Activate()

            ' The handler is attached last. If any step above throws, the new form is left without
            ' it.
            AddHandler searchForm.SelectionFinished, AddressOf OnSearchSelectionFinished

        Catch ex As Exception
            ' Both calls here are late-bound, so the caller must expose these members by name; the
            ' message box title is read from the caller.
            CallByName(caller, a.f.뽥뽶(), CallType.Set, Cursors.Default)
            MyMessage.Show(ex.Message, a.f.뽓(), CStr(CallByName(caller, a.f.뽬뽒(), CallType.Get)), CustomDialogIcons.Warning)
        Finally
            ' The caller's cursor is reset late-bound on every path when there is a caller. A caller without that
            ' property makes CallByName throw here.
            If caller IsNot Nothing Then CallByName(caller, a.f.뽥뽶(), CallType.Set, Cursors.Default)
        End Try

    End Sub

    ''' <summary>
    ''' Relays a finished selection to the caller by invoking, through reflection, the method named
    ''' in args.ReceiveScripFuncName with (sender, args) as its two arguments.
    ''' </summary>
    Private Sub OnSearchSelectionFinished(ByVal sender As Object, ByVal args As Search.ISearchEventArgs)

        Dim caller As Object = args.Caller
        Dim selectedScrip As Utilities.ScriptCollection = args.Script

        Dim objParams(1) As Object
        Dim objBindFlags As Integer
        Try
            objParams(0) = sender
            objParams(1) = args
            ' DeclaredOnly limits the lookup to members declared on the caller's own runtime type,
            ' so a handler inherited from a base form is not found. NonPublic lets a private
            ' handler be used.
            objBindFlags = System.Reflection.BindingFlags.DeclaredOnly Or System.Reflection.BindingFlags.Instance Or _
                System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public Or _
                System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.InvokeMethod
            caller.[GetType]().InvokeMember(args.ReceiveScripFuncName, CType(objBindFlags, System.Reflection.BindingFlags), _
                                         Nothing, caller, objParams)

        Catch mm As MissingMethodException
            ' Only a missing method is caught and written to debug output; exceptions raised
            ' inside the invoked handler propagate to the form that raised the event.
            Debug.Write(a.f.뽥뼢() & mm.Message)
        End Try

    End Sub

#End Region

#Region "External Windows"

#Region "Docking Manager"

    ''' <summary>
    ''' Builds a new IDE-style docking manager over container, wraps dockedControl in one
    ''' non-closable content, and docks it in the state given by dockState, an integer cast to the
    ''' library's State enumeration.
    ''' </summary>
    Public Sub CreateDockingWindow(ByRef container As ContainerControl, ByRef dockedControl As Control, ByVal title As String, _
                  ByVal dockState As Integer, Optional ByRef innerControl As Control = Nothing)

        dockManager = New Crownwood.Magic.Docking.DockingManager(container, Crownwood.Magic.Common.VisualStyle.IDE)

        If innerControl IsNot Nothing Then
            dockManager.InnerControl = innerControl
        End If

        Dim oContent As Crownwood.Magic.Docking.Content
        oContent = New Crownwood.Magic.Docking.Content(dockManager)
        oContent.Control = dockedControl
        oContent.Title = title
        oContent.FullTitle = title
        oContent.CloseButton = False
        ' The docked control takes the container's background colour. Sizes are 250 by 100 when
        ' docked or auto-hidden and 250 by 450 when floating.
        oContent.Control.BackColor = container.BackColor
        oContent.AutoHideSize = New Size(250, 100)
        oContent.DisplaySize = New Size(250, 100)
        oContent.FloatingSize = New Size(250, 450)

        dockManager.Contents.Add(oContent)

        ' The content is first registered with the manager, then placed in a window with the
        ' requested state, then attached to that window content, which dockWindowContent keeps.
        dockWindowContent = dockManager.AddContentWithState(oContent, CType(dockState, Crownwood.Magic.Docking.State))
        dockManager.AddContentToWindowContent(oContent, dockWindowContent)

        dockManager.AutoResize = False
        dockManager.ShowAllContents()

        ' Both handlers cancel their events, so the docked content cannot be hidden and the
        ' docking context menu never opens.
        AddHandler dockManager.ContentHiding, AddressOf OnContentHiding
        AddHandler dockManager.ContextMenu, AddressOf OnDockingContextMenu

    End Sub

    Public Sub OnContentHiding(ByVal content As Crownwood.Magic.Docking.Content, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Public Sub OnDockingContextMenu(ByVal menu As Crownwood.Magic.Menus.PopupMenu, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Returns True when the current process name, trimmed and upper-cased, equals a.f.뽥뽊(). The
    ''' process name is read again on each access.
    ''' </summary>
    Public ReadOnly Property IsHostProcess() As Boolean
        Get
            If Process.GetCurrentProcess.ProcessName.Trim.ToUpper = a.f.뽥뽊() Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

End Module

' Builds a checklist of exchange and market pairs, each tagged with a bit position, and encodes
' the checked pairs as one licence number in which the pair with value n sets bit n. Saving sends
' the back-office id and that number to the server, then reports the outcome through HideControl.
' PopulatedExMktFromUserLicence decodes a number back into check marks. InitializeControl sets the
' utility and middle-layer objects and fills the list, so it is called before saving or decoding.
' A search dialog can fill in the back-office id.
Imports DataForStocks
Imports Utilities.UtilityKeyEvents
Imports RecordSplitter
Imports Utilities
Imports Constants
Imports Constants.General
Imports CommonDialog
Imports Search


Partial Public Class UserLicence
    Public Event HideControl(ByVal pblnSuccessfull As Boolean)
    ''' <summary>
    ''' Parallel name and value arrays sent to the server; the save handler fills only indexes 0 and
    ''' 1.
    ''' </summary>
    Private mstrSubExchanges(3) As String
    Private mstrValues(3) As String
    Private mobjUtility As UtilitiesHelper.UtilityEMS
    Private mSearchForm As frmUserSearch = New Search.frmUserSearch()
    Private mobjMiddleLayer As GetDataForStocks
    Private mobjReceive As RecordHelper
    ''' <summary>
    ''' Bit set built from the checked items; rebuilt from zero by each CalculateUserLicence call.
    ''' </summary>
    Private mlngUserLicence As Long

    ''' <summary>
    ''' Each value is a bit position, so checking NSECASH (4) contributes 2 ^ 4 = 16 to the licence.
    ''' </summary>
    Private Enum UserMarket
        BSECASH = 1
        BSEOPTION = 2
        BSECURRENCY = 3
        NSECASH = 4
        NSEOPTIONS = 5
        NSECURRENCY = 6
        NCDEXCOMMODITIES = 7
        NMCECOMMODITIES = 8
        MCXCOMMODITIES = 9
        MCXCURRENCY = 10
        DGCXCOMMODITY = 11
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub InitializeControl()
        Dim listitem As MYListViewItem
        Dim bintValue As Short
        Dim lintCount As Integer
        Dim lintIndx As Integer
        Dim lstrExchTag As String
        Dim lstrMktTag As String
        Dim lintExchSubCount As Integer
        Dim lstrMarkets() As String
        Dim lstrExchanges() As String

        lstrExchTag = MY_EMPTY_STRING
        lstrMktTag = MY_EMPTY_STRING

        mobjUtility = UtilitiesHelper.UtilityEMS.GetInstance
        mobjMiddleLayer = GetDataForStocks.GetInstance

        ' One list item is added for every valid exchange under every valid market.
        lstrMarkets = mobjUtility.GetValidMarkets(True)

        For lintIndx = 0 To lstrMarkets.Length - 1
            lstrMktTag = lstrMarkets(lintIndx)
            lstrExchanges = mobjUtility.GetValidExchanges(mobjUtility.GetMarketId(lstrMktTag))
            For lintExchSubCount = 0 To lstrExchanges.Length - 1
                lstrExchTag = lstrExchanges(lintExchSubCount)
                ' Exchange and market ids are converted to a bit position; a pair with no mapping
                ' gets 0.
                bintValue = GetXValuefromUserMarket(mobjUtility.GetExchangeId(lstrExchTag), mobjUtility.GetMarketId(lstrMktTag))
                listitem = New MYListViewItem(bintValue, lstrExchTag, lstrMktTag)
                Me.chklstUserLicence.Items.Add(listitem)
                lintCount = lintCount + 1
            Next
        Next

        ' Each call appends items and attaches another handler, so the control is initialised
        ' once.
        AddHandler mSearchForm.SelectionFinished, AddressOf mSearchForm_SelectionFinished
        MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ' Gets the x value from usermarket combination
    Private Function GetXValuefromUserMarket(ByVal pstrExchange As String, ByVal pstrMarket As String) As Integer
        ' Conditions are tested in order and the first matching id pair wins; any other pair
        ' returns 0, which is bit 0 (value 1).
        Dim lnxValue As Integer
        If (pstrExchange = EX_ZALVITRO_VALUE) AndAlso (pstrMarket = MKT_EQUITY_VALUE) Then
            lnxValue = UserMarket.BSECASH
            Return lnxValue
        ElseIf (pstrExchange = EX_ZALVITRO_VALUE) AndAlso (pstrMarket = MKT_DERIVATIVE_VALUE) Then
            lnxValue = UserMarket.BSEOPTION
            Return lnxValue
        ElseIf (pstrExchange = mobjUtility.GetExchangeId(EX_USE)) AndAlso (pstrMarket = MKT_CURRENCY_VALUE) Then
            lnxValue = UserMarket.BSECURRENCY
            Return lnxValue
        ElseIf (pstrExchange = EX_NSE_VALUE) AndAlso (pstrMarket = MKT_EQUITY_VALUE) Then
            lnxValue = UserMarket.NSECASH
            Return lnxValue
        ElseIf (pstrExchange = EX_NSE_VALUE) AndAlso (pstrMarket = MKT_DERIVATIVE_VALUE) Then
            lnxValue = UserMarket.NSEOPTIONS
            Return lnxValue
        ElseIf (pstrExchange = EX_NSE_VALUE) AndAlso (pstrMarket = MKT_CURRENCY_VALUE) Then
            lnxValue = UserMarket.NSECURRENCY
            Return lnxValue
        ElseIf (pstrExchange = EX_NMCE_VALUE) AndAlso (pstrMarket = MKT_COMMODITIES_VALUE) Then
            lnxValue = UserMarket.NMCECOMMODITIES
            Return lnxValue
        ElseIf (pstrExchange = EX_NCDEX_VALUE) AndAlso (pstrMarket = MKT_COMMODITIES_VALUE) Then
            lnxValue = UserMarket.NCDEXCOMMODITIES
            Return lnxValue
        ElseIf (pstrExchange = EX_MCX_VALUE) AndAlso (pstrMarket = MKT_COMMODITIES_VALUE) Then
            lnxValue = UserMarket.MCXCOMMODITIES
            Return lnxValue
        ElseIf (pstrExchange = EX_MCX_VALUE) AndAlso (pstrMarket = MKT_CURRENCY_VALUE) Then
            lnxValue = UserMarket.MCXCURRENCY
            Return lnxValue
        ElseIf (pstrExchange = EX_DGCX_VALUE) AndAlso (pstrMarket = MKT_COMMODITIES_VALUE) Then
            lnxValue = UserMarket.DGCXCOMMODITY
            Return lnxValue
        Else
            Return 0
        End If
    End Function

    Private Sub mbtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        ' Modal; the chosen user arrives through SelectionFinished, which hides the form.
        mSearchForm.ShowDialog()
    End Sub

    Private Sub mSearchForm_SelectionFinished(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        ' Only the user at index 1 is read, even when several are returned.
        If e.Users.Count > 0 Then
            Me.txtBackOfficeId.Text = CType(e.Users(1), SearchedUser).BackOfficeId
        End If
        ' Drops the result list from the event arguments before the form is hidden.
        e.Users = Nothing
        mSearchForm.Hide()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim lintIndx As Integer
        For lintIndx = 0 To (Me.chklstUserLicence.Items.Count - 1)
            Me.chklstUserLicence.SetItemChecked(lintIndx, True)
        Next
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        DeSelectAll()
    End Sub

    Public Sub DeSelectAll()
        Dim lintIndx As Integer
        For lintIndx = 0 To (Me.chklstUserLicence.Items.Count - 1)
            Me.chklstUserLicence.SetItemChecked(lintIndx, False)
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        mstrSubExchanges(0) = "BACKOFFICEID"
        mstrValues(0) = txtBackOfficeId.Text

        ' Must run before mstrValues(1) is set, because it refreshes mlngUserLicence from the
        ' current checks.
        CalculateUserLicence()

        mstrSubExchanges(1) = "USERLICENCE"
        ' The Long is stored as its decimal text, for example "48".
        mstrValues(1) = mlngUserLicence

        Dim lstrData As String
        lstrData = mobjMiddleLayer.GetDataFromServer("DataServer.clsDataSave.SaveUserLicence", mstrSubExchanges, mstrValues, False, Nothing)
        mobjReceive = New RecordHelper(lstrData)
        ' The reply's first field is the status flag and the second holds the message shown on
        ' failure; both branches clear the checks and raise HideControl with the result.
        If mobjReceive.getField(0, 0) <> SUCCESS_FLAG Then
            MyMessage.Show(mobjReceive.getField(0, 1), MY_EMPTY_STRING, "MyXStream", CustomDialogIcons.Error)
            DeSelectAll()
            RaiseEvent HideControl(False)
        Else
            MyMessage.Show("Saved successfully !", MY_EMPTY_STRING, "MyXStream", CustomDialogIcons.Error)
            DeSelectAll()
            RaiseEvent HideControl(True)
        End If
        mobjReceive = Nothing
    End Sub

    ''' <summary>
    ''' Sums 2 ^ bit over the checked items; with NSECASH (4) and NSEOPTIONS (5) checked the result
    ''' is 16 + 32 = 48, and with nothing checked it stays 0.
    ''' </summary>
    Public Sub CalculateUserLicence()
        Dim lintCount As Integer
        Dim lintIndx As Integer
        ' Reset first so that repeated calls do not accumulate.
        mlngUserLicence = 0
        lintCount = chklstUserLicence.CheckedItems.Count - 1

        For lintIndx = 0 To lintCount
            AddBitToUserLicence(mlngUserLicence, CType(chklstUserLicence.CheckedItems(lintIndx), MYListViewItem).BitValue)
        Next
    End Sub

    Private Sub AddBitToUserLicence(ByRef plngUserLicence As Integer, ByVal pintBitValue As Short)
        ' Adding the power equals setting the bit only while no two checked items share a bit
        ' value.
        plngUserLicence = plngUserLicence + (2 ^ pintBitValue)
    End Sub

    Public Function FetchLicenceValue() As Long
        ' Recomputed from the current checks rather than returning an earlier value.
        CalculateUserLicence()
        Return mlngUserLicence
    End Function

    Public Sub PopulatedExMktFromUserLicence(ByVal plngUserLicence As Long)
        With Me.chklstUserLicence
            ' Zero clears every check; any other value is decoded item by item against each item's
            ' bit.
            If plngUserLicence = 0 Then
                DeSelectAll()
            Else
                .PopulateControl(plngUserLicence)
            End If
        End With
    End Sub

    Public Sub ControlForSearch()
        ' Hides the search panel and the save button when the control is used inside a search
        ' screen.
        pnlUserSearch.Visible = False
        btnSave.Visible = False
    End Sub

    Public Sub SetBackOfficeId(ByVal pstrBackOfficeId As String)
        Me.txtBackOfficeId.Text = pstrBackOfficeId
    End Sub

    Public Sub HideSaveButton(ByVal pblnHide As Boolean)
        Me.btnSave.Visible = Not (pblnHide)
    End Sub

    Public Sub RefreshControl()
        Me.txtBackOfficeId.Text = MY_EMPTY_STRING
        DeSelectAll()
    End Sub

End Class

' Description : Overrides the ListBox's RefreshItem method to handle 
' BitMap values
Public Class MyCheckedListBox
    Inherits System.Windows.Forms.CheckedListBox

    ''' <summary>
    ''' Checks each item whose bit is set and unchecks the rest, so earlier checks are replaced. For
    ''' 48, items with bits 4 and 5 are checked: 48 And 16 is nonzero, leaving 32, then 32 And 32 is
    ''' nonzero, leaving 0.
    ''' </summary>
    Public Sub PopulateControl(ByVal pintUserLicence As Integer)
        Dim listitem As MYListViewItem
        Dim lintIndx As Integer

        For lintIndx = 0 To (Items.Count - 1)
            listitem = CType(Items.Item(lintIndx), MYListViewItem)

            If (pintUserLicence And CLng(2 ^ CLng(listitem.BitValue))) <> 0 Then
                ' Clears the matched bit in the local copy only.
                pintUserLicence = pintUserLicence - (2 ^ CLng(listitem.BitValue))
                Me.SetItemChecked(lintIndx, True)
            Else
                Me.SetItemChecked(lintIndx, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both overrides just call the base implementation.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub

End Class

''' <summary>
''' List entry pairing a bit position with the exchange and market text it was built from.
''' </summary>
Public Class MYListViewItem
    Private mintBitValue As Short
    Private mstrExchangeString As String
    Private mstrMarketString As String

    Public Sub New(ByVal pintBitValue As Short, ByVal pstrExchangeString As String, ByVal pstrMarketString As String)
        mintBitValue = pintBitValue
        mstrExchangeString = pstrExchangeString
        mstrMarketString = pstrMarketString
    End Sub

    Public ReadOnly Property BitValue() As Short
        Get
            Return mintBitValue
        End Get
    End Property

    ''' <summary>
    ''' The checked list box shows this text, as "market:exchange".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mstrMarketString & ":" & mstrExchangeString
    End Function
End Class

Namespace Global.SymbolSearch

    ''' <summary>
    ''' Opens the contract search for a symbol (equity, EGR) or a contract (the other markets),
    ''' through the search form that CommonUtilities.ShowContractSearchForm keeps; the caller
    ''' gets the pick through its method named pstrSource.
    ''' </summary>
    Public NotInheritable Class SearchHelper
        Public Shared Sub ShowSymbolSearch(ByVal pobjScript As Utilities.UtilitiesHelper.UtilityScript, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                           ByRef pfrmSearch As Search.frmSearchContracts, ByVal pobjCaller As Object, ByVal pfrmMdiParent As Form, _
                                           ByVal pstrSource As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, _
                                           ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSeries As String, ByVal pblnSearchNow As Boolean)
            UserConfiguration.CommonUtilities.ShowContractSearchForm(pobjScript, pintExchangeId, pintMarketId, pfrmSearch, pobjCaller, pfrmMdiParent, pstrSource, _
                                                                     pstrInstrumentName, pstrSymbol, pstrExpiryDate, "", pstrOptionType, pblnSearchNow)
        End Sub
    End Class

End Namespace

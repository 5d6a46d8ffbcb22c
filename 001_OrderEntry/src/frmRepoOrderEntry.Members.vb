''' <summary>
''' Members that the files of frmRepoOrderEntry use and no file declares.
''' </summary>
Partial Class frmRepoOrderEntry

    Friend Const DefaultStr As String = "DefaultStr"

    Friend Const NumberDecimalSeparator As String = "NumberDecimalSeparator"

    Friend Sub SetContainerColorAndForecolor(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' The session as the repo order window reads it: the signed-in user and his back-office id,
    ''' the exchange tables, the contract chosen in a selector, the program folder, the open order
    ''' windows by terminal, and the field the order window focuses first.
    ''' </summary>
    Friend NotInheritable Class Connection
        Public Shared ReadOnly Property UserObject As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            End Get
        End Property
        Public Shared ReadOnly Property UserBackOfficeId As String
            Get
                Return UserObject.UserBackOfficeId
            End Get
        End Property
        Public Shared IsProUser As Boolean
        Public Shared m_txtBackOfficeId As String = String.Empty
        Public Shared ReadOnly Property UserExchange As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            End Get
        End Property
        Public Shared ReadOnly Property M_AppPath As String
            Get
                Return Application.StartupPath
            End Get
        End Property
        Public Shared OrderWindowArray As New Hashtable
        Public Shared UserTerminal As String = String.Empty
        Public Shared M_txtOrdDefFocus As String = String.Empty

        ''' <summary>The contract chosen in a contract selector of the given exchange.</summary>
        Public Shared Function UserContractManager(ByVal pobjSelector As Global.ContractSelector.ContractSelector, ByVal pintExchangeId As Integer) As Utilities.ContractBase
            Return TryCast(Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScript(pintExchangeId, pobjSelector.MarketId, pobjSelector.Symbol, pobjSelector.InstrumentName, pobjSelector.ExpiryDate, pobjSelector.ActualStrikePrice, pobjSelector.OptionType), Utilities.ContractBase)
        End Function

        Public Shared Sub SetForegroundWindow(ByVal plngHandle As Long)
            Dim lobjControl As Control = Control.FromHandle(New IntPtr(plngHandle))
            If lobjControl IsNot Nothing Then lobjControl.Focus()
        End Sub
    End Class

End Class

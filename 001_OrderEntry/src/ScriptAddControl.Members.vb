''' <summary>
''' Members that the files of ScriptAddControl use and no file declares.
''' </summary>
Partial Class ScriptAddControl

    Friend Const CmbContractType As String = "CmbContractType"

    Friend Const EquityControl As String = "EquityControl"

    Friend Const FutureControl As String = "FutureControl"

    Friend Function GetContract(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function GetSpreadContract(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Const InstrumentControl As String = "InstrumentControl"

    Friend Const KeyExchange As String = "KeyExchange"

    Friend Const KeyExipiryDate As String = "KeyExipiryDate"

    Friend Const KeyInstrumentName As String = "KeyInstrumentName"

    Friend Const KeyLegId As String = "KeyLegId"

    Friend Const KeyLegNo As String = "KeyLegNo"

    Friend Const KeyMarket As String = "KeyMarket"

    Friend Const KeyOptionType As String = "KeyOptionType"

    Friend Const KeyRowNo As String = "KeyRowNo"

    Friend Const KeySeries As String = "KeySeries"

    Friend Const KeyStrikePrice As String = "KeyStrikePrice"

    Friend Const KeySymbol As String = "KeySymbol"

    Friend Const KeyToken As String = "KeyToken"

    Friend m_blnScripAddOpen As Boolean

    Friend m_blnScriptsDownloaded As Boolean

    Friend m_blnShowCloseButton As Boolean

    Friend m_blnUseLocalScripts As Boolean

    Friend m_strDefaultExchange As String = String.Empty

    Friend MainFormInstance As Object

    Friend pComboBoxE As Object

    Friend pComboBoxM As Object

    Friend pComboBoxS As Object

    Friend pComboBoxSLB As Object

    Friend pEquityCombo As Object

    Friend pRepoControl As Object

    Friend Const RepoControl As String = "RepoControl"

    Friend Sub ResetContractSelectorAndControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend ScriptDetailsLocal As Object

    Friend Function SendDataViaHTTP(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Const SLBControl As String = "SLBControl"

    Friend Const SymbolControl As String = "SymbolControl"

    Friend thdSendData As Object

    Friend Function ValidateContract(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing) As Boolean
        Return Nothing
    End Function

    Friend Function ValidateSpreadContract(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing) As Boolean
        Return Nothing
    End Function

End Class

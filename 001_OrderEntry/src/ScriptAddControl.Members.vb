''' <summary>
''' Members that the files of ScriptAddControl use and no file declares.
''' </summary>
Partial Class ScriptAddControl

    ''' <summary>
    ''' Returns the contract-type combo typed as Object, so callers must cast it before using its
    ''' members.
    ''' </summary>
    Friend Function CmbContractType() As Object
        Return cboContractType
    End Function

    ''' <summary>
    ''' Declared as Object and never assigned in this file, so it holds Nothing until other code
    ''' sets it.
    ''' </summary>
    Friend EquityControl As Object

    Friend FutureControl As Object

    Friend InstrumentControl As Object

    ''' <summary>
    ''' Each key constant's value is its own name, so a value written under one of these keys is
    ''' read back with the same text.
    ''' </summary>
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

    ''' <summary>
    ''' These flags start as False until other code sets them.
    ''' </summary>
    Friend m_blnScripAddOpen As Boolean

    Friend m_blnScriptsDownloaded As Boolean

    Friend m_blnShowCloseButton As Boolean

    Friend m_blnUseLocalScripts As Boolean

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so comparing or joining it works before any
    ''' default exchange is chosen.
    ''' </summary>
    Friend m_strDefaultExchange As String = String.Empty

    Friend NotInheritable Class MainFormInstance
        ''' <summary>
        ''' A shared field, so every instance of the control sees the same dock host.
        ''' </summary>
        Public Shared ctlDockHost As Object
    End Class

    ''' <summary>
    ''' The accessors hand out the form's selector controls typed as Object; callers cast them back
    ''' to use them.
    ''' </summary>
    Friend Function pComboBoxE() As Object
        Return cboExchange
    End Function

    Friend Function pComboBoxM() As Object
        Return cboMarket
    End Function

    Friend Function pComboBoxS() As Object
        Return ctlContractSelector
    End Function

    Friend Function pComboBoxSLB() As Object
        Return ctlSlbContractSelector
    End Function

    Friend Function pEquityCombo() As Object
        Return ctlEQContractSelector
    End Function

    Friend Function pRepoControl() As Object
        Return ctlRepoContractSelector
    End Function

    Friend RepoControl As Object

    Friend Sub ResetContractSelectorAndControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend SLBControl As Object

    Friend SymbolControl As Object

    Friend thdSendData As Object

    ''' <summary>The exchange and market tables that the control fills its lists from.</summary>
    Private ReadOnly Property UtilityScript As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' Calls GetInstance each time the property is read; the control keeps no field of its
            ' own for it.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

End Class

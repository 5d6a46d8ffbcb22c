''' <summary>
''' Members that the files of MultiLegOrderEntryControl use and no file declares.
''' </summary>
Partial Class MultiLegOrderEntryControl

    Friend Const BOLT_USER_VALUE As String = "BOLT_USER_VALUE"

    ''' <summary>
    ''' These WithEvents fields are created by their initializers when the control is built, so they
    ''' are never Nothing, and any Handles clause on them is attached as they are assigned.
    ''' </summary>
    Friend WithEvents btnbrwsebtn As New GUI.cmpCombobox

    Friend clstrNoEQD As Object

    Friend WithEvents cmbScrip As New GUI.cmpCombobox

    Friend Const COMMON_CONTRACT As String = "COMMON_CONTRACT"

    ''' <summary>The leg's disclosed quantity: the designer's other quantity box beside the scrip.</summary>
    Friend ReadOnly Property DisclosedVolume As GUI.cmpTextbox
        Get
            ' Returns the designer's txtRQty itself, not a copy, so text set through this property
            ' shows in that box on screen.
            Return txtRQty
        End Get
    End Property

    ''' <summary>
    ''' HOLIDAY is the only member and has the value 0, the enum's default, so a variable of this
    ''' type that is not set reads as HOLIDAY.
    ''' </summary>
    Friend Enum enumLMMFEDealerHoliday
        HOLIDAY
    End Enum

    Friend WithEvents ExchangeControl As New GUI.cmpCombobox

    Friend WithEvents ExpBtnCashBrowse As New GUI.cmpCombobox

    Friend WithEvents ExpBtnDerBrowse As New GUI.cmpTextbox

    Friend WithEvents ExpCutControl As New GUI.cmpCombobox

    Friend Const fColon As String = ":"

    Friend Const fDeciDeciZero As String = "fDeciDeciZero"

    Friend Const fDeciZero As String = "fDeciZero"

    Friend Const fDOT As String = "."

    Friend Const fDotDeciDeciZero As String = "fDotDeciDeciZero"

    Friend Const fDotDeciZero As String = "fDotDeciZero"

    Friend Const fINT_ZERO As String = "0"

    Friend Const fLTP As String = "fLTP"

    Friend Const fMinus As String = "-"

    Friend Const fNEWLINECHARS As String = "fNEWLINECHARS"

    Friend Const fPipe As String = "|"

    Friend Const fScripName As String = "fScripName"

    Friend Const fSpreadSuffix As String = "fSpreadSuffix"

    Friend Const fSpreadSymbol As String = "fSpreadSymbol"

    Friend Const fSTR_Empty As String = ""

    Friend Const fSymbol As String = "fSymbol"

    Friend Const fSymbolRoot As String = "fSymbolRoot"

    Friend Const fToken As String = "fToken"

    Friend Const fUnderScore As String = "_"

    Friend Const fZero As String = "0"

    ''' <summary>The leg's side (buy or sell).</summary>
    Friend ReadOnly Property GetCombTransactionType As GUI.cmpCombobox
        Get
            ' Returns cbobuysell itself on every read, so a selection made through it is the one
            ' on screen.
            Return cbobuysell
        End Get
    End Property

    ''' <summary>
    ''' A box created here of its own, not txtqty, so text set on it does not reach the quantity box
    ''' that GetTxtInstrumentQty returns.
    ''' </summary>
    Friend WithEvents GetTxtInstrumentMinQty As New GUI.cmpTextbox

    ''' <summary>The client account of the leg's order: the client box of the order window that holds the leg.</summary>
    Friend Function GetTxtInstrumentPortFolBrokerId() As LoginBackOfficeIdControl.BackOffice
        ' FindForm walks up to the form holding the control. Before the control is placed on a
        ' form it returns Nothing, and reading txtBackOfficeId then throws NullReferenceException;
        ' on a form of any other type, CType throws InvalidCastException.
        Return CType(FindForm(), frmMultilegOrderEntryPanel).txtBackOfficeId
    End Function

    ''' <summary>The leg's price and quantity boxes.</summary>
    Friend ReadOnly Property GetTxtInstrumentPrice As GUI.cmpTextbox
        Get
            ' GetTxtInstrumentPrice and txtPrice both return txtrate, and GetTxtInstrumentQty and
            ' Quantity both return txtqty, so either name reads and writes the same box.
            Return txtrate
        End Get
    End Property

    Friend ReadOnly Property GetTxtInstrumentQty As GUI.cmpTextbox
        Get
            Return txtqty
        End Get
    End Property

    ''' <summary>
    ''' Both start as String.Empty rather than Nothing, so string calls made on them before any
    ''' assignment do not throw.
    ''' </summary>
    Friend gStrMesUp As String = String.Empty

    Friend gStrRateUp As String = String.Empty

    ''' <summary>
    ''' These three flags start as False for each control and stay so until code sets them.
    ''' </summary>
    Friend isCDSChangeFromScreens As Boolean

    Friend isCUSChangeFromScreens As Boolean

    Friend isDERChangeFromScreens As Boolean

    Friend Const ISIN_CODE As String = "ISIN_CODE"

    ''' <summary>The market maker's notice of a check (a holiday) on a market:id:exchange key; the client holds no such notices, so none.</summary>
    Friend Function LMMBid(ByVal penmCheck As enumLMMFEDealerHoliday, ByVal pblnForBid As Boolean, ByVal pstrExchangeMarket As String) As String
        ' Returns the empty string whatever the check, side or key, so a caller testing for a
        ' notice finds none.
        Return String.Empty
    End Function

    ''' <summary>
    ''' The four Market_ classes each hold the text Market, so only the class, not the value,
    ''' differs between them.
    ''' </summary>
    Friend NotInheritable Class Market_Commodities
        Public Const Market As String = "Market"
    End Class

    Friend NotInheritable Class Market_Currency
        Public Const Market As String = "Market"
    End Class

    Friend NotInheritable Class Market_Derivative
        Public Const Market As String = "Market"
    End Class

    Friend NotInheritable Class Market_Indices
        Public Const Market As String = "Market"
    End Class

    Friend Const MKT_INDICES As String = "MKT_INDICES"

    ''' <summary>
    ''' Declared as Object and Nothing until assigned, so using their members needs a cast or late
    ''' binding, and doing so before assignment throws.
    ''' </summary>
    Friend objLoginDetail As Object

    Friend objUserDetail As Object

    Friend ReadOnly Property Quantity As GUI.cmpTextbox
        Get
            Return txtqty
        End Get
    End Property

    ''' <summary>
    ''' Has an empty body: a call with or without its optional argument, which defaults to Nothing,
    ''' sends nothing and changes nothing.
    ''' </summary>
    Friend Sub SendToServer(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents Symbolbtnbrowse As New GUI.cmpTextbox

    Friend WithEvents SymbolControl1 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl2 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl3 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl4 As New GUI.cmpCombobox

    Friend WithEvents SymbolControl5 As New GUI.cmpCombobox

    Friend WithEvents SymbolControl6 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl7 As New GUI.cmpTextbox

    Friend WithEvents TriggerControl As New GUI.cmpTextbox

    Friend ReadOnly Property txtPrice As GUI.cmpTextbox
        Get
            Return txtrate
        End Get
    End Property

    ''' <summary>
    ''' A box of its own, distinct from the txtqty that Quantity returns.
    ''' </summary>
    Friend WithEvents txtQuantity As New GUI.cmpTextbox

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property UtilityMember As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' Calls GetInstance on each read rather than keeping the result in a field, so every
            ' read gets whatever GetInstance returns at that moment.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend UtilityScriptMember As Object

    Friend Const UtilityUniserialVersionName As String = "UtilityUniserialVersionName"

End Class

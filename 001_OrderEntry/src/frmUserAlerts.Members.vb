''' <summary>
''' Members that the files of frmUserAlerts use and no file declares.
''' </summary>
Partial Public Class frmUserAlerts

    ''' <summary>
    ''' The names declared here as Shared belong to the class rather than to one form, so every open
    ''' instance of frmUserAlerts reads and writes the same value.
    ''' </summary>
    Friend Shared _dtExpiry As Object

    Friend Shared _objContractSelector As Object

    Friend Shared Alerts As Object

    ''' <summary>
    ''' EnableDisableControls attaches this Sub to each checkbox's CheckedChanged event. The
    ''' sender-and-EventArgs parameter list lets AddressOf bind it to that event.
    ''' </summary>
    Friend Shared Sub CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Shared Sub ClearPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub cmbexchange_SelectedIndexChanged(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Function CommoAlertComboBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared CommonOperations As Object

    Friend Shared Function ConditionsQueryInitialisation(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared connectLiteLocal As Object

    Friend Shared Function ContractNameComboBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' These text boxes are instance fields, unlike the Shared members around them. Each form
    ''' builds its own set when it is constructed, and WithEvents lets Handles clauses attach to
    ''' them.
    ''' </summary>
    Friend WithEvents ctrlPricetxtBoxArbitrageIn As New GUI.cmpTextbox

    Friend WithEvents ctrlPricetxtBoxArbitrageOut As New GUI.cmpTextbox

    Friend WithEvents ctrlPricetxtBoxIndexIn As New GUI.cmpTextbox

    Friend WithEvents ctrlPriceTxtBoxIndexOut As New GUI.cmpTextbox

    Friend WithEvents ctrlPricetxtBoxLowerCkt As New GUI.cmpTextbox

    Friend WithEvents ctrlPricetxtBoxLtpChangeIn As New GUI.cmpTextbox

    Friend WithEvents ctrlPricetxtBoxLtpChangeOut As New GUI.cmpTextbox

    Friend WithEvents ctrlPriceTxtBoxLTPIn As New GUI.cmpTextbox

    Friend WithEvents ctrlPriceTxtBoxLtpOut As New GUI.cmpTextbox

    Friend WithEvents ctrlPricetxtBoxUpperCkt As New GUI.cmpTextbox

    ''' <summary>
    ''' InsertAlertMasterAndDetails takes a SyncLock on this Shared object. The lock is therefore
    ''' one lock across all form instances, and SyncLock throws if the field is still Nothing when
    ''' saving.
    ''' </summary>
    Friend Shared dbCon As Object

    Friend Shared DbConstants As Object

    Friend Shared Function DetailsQueryInitialisation(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function EffectiveExpiryDateTime(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared ExchangeHelper As Object

    Friend Shared FCCaptionText As Object

    Friend Shared FECEmptyText As Object

    Friend Shared FEDefaultEx As Object

    Friend Shared General_OLD As Object

    Friend Shared Function GetAllContractNames(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function GetAllSearchControl(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function GetAllSegments(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function GetConditionTypeCode(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function GetInsertQueryForDetail(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' GetQueryForAlerts adds one to this result to form the new alert id inside the lock on dbCon.
    ''' </summary>
    Friend Shared Function GetMaxId(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function GetTypeCodeFromText(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function GetUpdateQueryForDetail(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared GetUserAlertDetail As Object

    Friend Shared Function GetValueTypeForPriceType(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared GridWidth As Object

    Friend Shared Sub InitializeForm(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub InitializePanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Function LimitOLTrigger(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Sub LoadIndexContract(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub LoadUserAlertDetails(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' SaveClick and GetQueryForAlerts both read this Shared contract. Two open forms therefore see
    ''' the same contract fields and the same CurrentToken.
    ''' </summary>
    Friend Shared mContract As Object

    Friend Shared Function muxQuantityTextBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function OLAlertPanel(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared oTables As Object

    Friend Shared oUtility_EMS As Object

    Friend Shared Sub ResetContractSelector(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetBorder(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetFont(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetFormContainer(ByVal ParamArray args() As Object)
    End Sub

    Friend Const SINGLE_QUOTE As String = "SINGLE_QUOTE"

    Friend Shared Function TickAlertPanel(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function TikTrigger(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function TimeIntervalComboBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared TradeUtility As Object

    Friend Shared Sub UpdateAlertMaster(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub UpdateScriptSymbols(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' GetQueryForAlerts writes UserId twice into each alert insert. GetValueTypeDetailsQuery also
    ''' writes it as the sender of each condition update.
    ''' </summary>
    Friend Shared UserInfo As Object

    ''' <summary>The scrip master of the session, which the screen reads as Script.</summary>
    Private ReadOnly Property Script As Utilities.UtilitiesHelper.UtilityScript
        Get
            ' GetInstance is called again on every read of Script, and the property keeps no
            ' reference of its own. SaveClick's several lookups each go through that call.
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
        End Get
    End Property

End Class

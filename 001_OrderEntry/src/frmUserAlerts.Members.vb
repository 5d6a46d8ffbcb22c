''' <summary>
''' Members that the files of frmUserAlerts use and no file declares.
''' </summary>
Partial Public Class frmUserAlerts

    Friend _dtExpiry As Object

    Friend _objContractSelector As Object

    Friend Alerts As Object

    Friend Sub CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub ClearPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub cmbexchange_SelectedIndexChanged(ByVal ParamArray args() As Object)
    End Sub

    Friend Function CommoAlertComboBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend CommonOperations As Object

    Friend Function ConditionsQueryInitialisation(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend connectLiteLocal As Object

    Friend Function ContractNameComboBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend ctrlPricetxtBoxArbitrageIn As Object

    Friend ctrlPricetxtBoxArbitrageOut As Object

    Friend ctrlPricetxtBoxIndexIn As Object

    Friend ctrlPriceTxtBoxIndexOut As Object

    Friend ctrlPricetxtBoxLowerCkt As Object

    Friend ctrlPricetxtBoxLtpChangeIn As Object

    Friend ctrlPricetxtBoxLtpChangeOut As Object

    Friend ctrlPriceTxtBoxLTPIn As Object

    Friend ctrlPriceTxtBoxLtpOut As Object

    Friend ctrlPricetxtBoxUpperCkt As Object

    Friend dbCon As Object

    Friend DbConstants As Object

    Friend Function DetailsQueryInitialisation(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Sub EffectiveExpiryDateTime(ByVal ParamArray args() As Object)
    End Sub

    Friend ExchangeHelper As Object

    Friend FCCaptionText As Object

    Friend FECEmptyText As Object

    Friend FEDefaultEx As Object

    Friend General_OLD As Object

    Friend Function GetAllContractNames(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Sub GetAllSearchControl(ByVal ParamArray args() As Object)
    End Sub

    Friend Function GetAllSegments(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function GetConditionTypeCode(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function GetInsertQueryForDetail(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function GetMaxId(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function GetTypeCodeFromText(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function GetUpdateQueryForDetail(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend GetUserAlertDetail As Object

    Friend Function GetValueTypeForPriceType(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend GridWidth As Object

    Friend Sub InitializeForm(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub InitializePanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Function LimitOLTrigger(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Sub LoadIndexContract(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub LoadUserAlertDetails(ByVal ParamArray args() As Object)
    End Sub

    Friend mContract As Object

    Friend Function muxQuantityTextBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function OLAlertPanel(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend oTables As Object

    Friend oUtility_EMS As Object

    Friend Sub ResetContractSelector(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetBorder(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetFont(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetFormContainer(ByVal ParamArray args() As Object)
    End Sub

    Friend Const SINGLE_QUOTE As String = "SINGLE_QUOTE"

    Friend Function TickAlertPanel(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function TikTrigger(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Function TimeIntervalComboBox(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend TradeUtility As Object

    Friend Sub UpdateAlertMaster(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub UpdateScriptSymbols(ByVal ParamArray args() As Object)
    End Sub

    Friend UserInfo As Object

End Class

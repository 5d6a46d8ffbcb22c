Option Strict On
Option Explicit On

' The library's settings: the formula builder's font, its controls' names and its captions.
Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Tahoma")> _
        Public ReadOnly Property Font() As String
            Get
                Return CType(Me("Font"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Name")> _
        Public ReadOnly Property Name() As String
            Get
                Return CType(Me("Name"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Leg")> _
        Public ReadOnly Property Leg() As String
            Get
                Return CType(Me("Leg"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Back Office")> _
        Public ReadOnly Property BackOffice() As String
            Get
                Return CType(Me("BackOffice"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Formula Name")> _
        Public ReadOnly Property Formula_Name() As String
            Get
                Return CType(Me("Formula_Name"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Formula Builder")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_CAPTION() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_CAPTION"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("frmFormulaBuilder")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_frmFormulaBuilder() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_frmFormulaBuilder"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Add")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_ADD() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_ADD"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Add Column")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_ADD_COLUMN() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_ADD_COLUMN"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Save")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_SAVE() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_SAVE"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Close")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_CLOSE() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_CLOSE"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Operator")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_OPERATOR() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_OPERATOR"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Variable")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_VARIABLE() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_VARIABLE"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblLeg")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_LegS() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_LegS"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("cboLegs")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_CBOLEGS() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_CBOLEGS"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("cboColoumns")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_cboColoumns() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_cboColoumns"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("cboOperator")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_cboOperator() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_cboOperator"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("cboFormulaName")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_cboFormulaName() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_cboFormulaName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("txtFormula")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_txtFormula() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_txtFormula"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("txtFormulaName")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_txtFormulaName() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_txtFormulaName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnAddCol")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_btnAddCol() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_btnAddCol"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnAddOperator")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_btnAddOperator() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_btnAddOperator"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnAddFormulaName")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_btnAddFormulaName() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_btnAddFormulaName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnSave")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_btnSave() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_btnSave"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnSaveCancel")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_btnSaveCancel() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_btnSaveCancel"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnClose")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_btnClose() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_btnClose"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblOperator")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_lblOperator() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_lblOperator"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblVariable")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_lblVariable() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_lblVariable"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblName")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_lblName() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_lblName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblBackOffice")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_lblBackOffice() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_lblBackOffice"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblFormula")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_lblFormula() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_lblFormula"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("lblFormulaName")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_lblFormulaName() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_lblFormulaName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("BackOffice1")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_BackOffice1() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_BackOffice1"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("TableLayoutPanel1")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_TableLayoutPanel1() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_TableLayoutPanel1"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("TableLayoutPanel2")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_TableLayoutPanel2() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_TableLayoutPanel2"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("TableLayoutPanel3")> _
        Public ReadOnly Property MW_ML_FORMULABUILD_TableLayoutPanel3() As String
            Get
                Return CType(Me("MW_ML_FORMULABUILD_TableLayoutPanel3"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("btnUserSearch")> _
        Public ReadOnly Property MW_EO_BROADCAST_btnUserSearch() As String
            Get
                Return CType(Me("MW_EO_BROADCAST_btnUserSearch"), String)
            End Get
        End Property
    End Class
End Namespace

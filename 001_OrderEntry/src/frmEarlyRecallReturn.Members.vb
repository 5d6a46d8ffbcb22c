''' <summary>
''' Members that the files of frmEarlyRecallReturn use and no file declares.
''' </summary>
Partial Class frmEarlyRecallReturn

    ''' <summary>
    ''' The session's shared objects as the recall window reads them: the business logic, the
    ''' signed-in user, the exchange tables and the scrip tables (contracts and scrips alike).
    ''' </summary>
    Friend NotInheritable Class GlobalVariables
        Public Shared ReadOnly Property BLL As New Utilities.BusinessLogic
        Public Shared ReadOnly Property ContractStore As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
            End Get
        End Property
        Public Shared ReadOnly Property LoginUser As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            End Get
        End Property
        Public Shared LtpWatchMode As Boolean
        Public Shared MainForm As Object
        Public Shared ReadOnly Property MarketHelper As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            End Get
        End Property
        Public Shared ReadOnly Property ScripStore As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
            End Get
        End Property
    End Class

End Class

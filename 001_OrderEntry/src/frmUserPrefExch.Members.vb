''' <summary>
''' Members that the files of frmUserPrefExch use and no file declares.
''' </summary>
Partial Public Class frmUserPrefExch

    ''' <summary>The session's application data (the login details) and the parameter names of its requests.</summary>
    Friend NotInheritable Class BaseWebApplication
        Friend NotInheritable Class DBConnect
            Friend Shared ReadOnly Property ApplicationData As Utilities.UtilitiesHelper.UtilityLoginDetails
                Get
                    Return gobjUtilityLoginDetails
                End Get
            End Property
        End Class

        Friend NotInheritable Class Constants
            Friend NotInheritable Class DBConstants
                Public Const MKTEXCHPARAMNAME As String = "MKTEXCHPARAMNAME"
            End Class
        End Class
    End Class

    ''' <summary>The exchanges and markets under the names the window reads them by.</summary>
    Friend Shared ReadOnly EX_NSE As String = Global.Constants.General.EX_NSE

    Friend Const EX_NSE_VALUE As String = Global.Constants.General.EX_NSE_VALUE

    Friend Shared ReadOnly EX_ZALVITRO As String = Global.Constants.General.EX_ZALVITRO

    Friend Const EX_ZALVITRO_VALUE As String = Global.Constants.General.EX_ZALVITRO_VALUE

    Friend Const MKT_CURRENCY_VALUE As String = Global.Constants.General.MKT_CURRENCY_VALUE

    Friend Const MKT_DERIVATIVE_VALUE As String = Global.Constants.General.MKT_DERIVATIVE_VALUE

    Friend Const MKT_EQUITY_VALUE As String = Global.Constants.General.MKT_EQUITY_VALUE

    Friend NotInheritable Class ApplicationFontSettings
        Public Const WB_ENABLED As String = "WB_ENABLED"
    End Class

End Class

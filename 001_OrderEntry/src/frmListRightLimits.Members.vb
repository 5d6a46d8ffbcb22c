''' <summary>
''' Members that the files of frmListRightLimits use and no file declares.
''' </summary>
Partial Public Class frmListRightLimits

    Friend Const FONT_NAME As String = "FONT_NAME"

    ''' <summary>Whether the program runs with the back office server: the IS_SP_BACKOFFICE setting.</summary>
    Friend NotInheritable Class GlobalCode
        Friend Shared ReadOnly Property g_IsRunningBackOfficeServer As Boolean
            Get
                Return 큕.Globals.IsSpBackOffice
            End Get
        End Property
    End Class

    Friend Const MDI_TRADING_LIMIT_SETTING As String = "MDI_TRADING_LIMIT_SETTING"

End Class

''' <summary>
''' Members that the files of frmUserExchangeIdentifier use and no file declares.
''' </summary>
Partial Public Class frmUserExchangeIdentifier

    ''' <summary>The user's default exchange (the login's settings).</summary>
    Friend Shared ReadOnly Property DefaultExchange As String
        Get
            Return gstrDefaultExchange
        End Get
    End Property

    Friend Const IS_FOW As Boolean = False

    ''' <summary>Whether the window is a child of the main window, whose search window then joins it there.</summary>
    Friend ReadOnly Property isMDI As Boolean
        Get
            Return IsMdiChild
        End Get
    End Property

    ''' <summary>The controls of a panel in the window's font at the size given.</summary>
    Friend Sub ResizeForm(ByVal pobjPanel As Control, ByVal pdecFontSize As Decimal)
        큕.Globals.ApplyFontSize(pobjPanel, pdecFontSize)
    End Sub

    ''' <summary>The session's exchanges, markets and segments.</summary>
    Friend Shared ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

End Class

''' <summary>
''' Members that the files of frmExchTrdMemLimtMod use and no file declares. The servlets, parameter
''' names, member types and messages are not in the tree: each is a placeholder made from its name.
''' </summary>
Partial Public Class frmExchTrdMemLimtMod

    ''' <summary>The member type of a limit viewed, the one a limit is set for.</summary>
    Friend Shared ReadOnly Property cmeMemberType As String
        Get
            Return strCMEMemberType
        End Get
    End Property

    Friend Const ExchTrdMemClrLmt As String = "ExchTrdMemClrLmt"

    Friend Const ExchTrdMemSetCltLimit As String = "ExchTrdMemSetCltLimit"

    Friend Const strCB As String = "strCB"

    Friend Const strClrLimitValue As String = "strClrLimitValue"

    Friend Const strCmElmMarginFlag As String = "strCmElmMarginFlag"

    Friend Const strCMEMemberType As String = "strCMEMemberType"

    Friend Const strDefaultGroupCode As String = "strDefaultGroupCode"

    Friend Const strDot As String = Constants.General.DOT

    Friend Shared ReadOnly strEmpty As String = Constants.General.EMPTY_STRING

    Friend Const strExchangeSetLimit As String = "strExchangeSetLimit"

    Friend Shared ReadOnly strFalse As String = Constants.General.FALSE_VALUE

    Friend Const strLimitValue As String = "strLimitValue"

    Friend Const strMemberCodes As String = "strMemberCodes"

    Friend Const strMemberTypeTM As String = "strMemberTypeTM"

    Friend Const strPrompClientCode As String = "strPrompClientCode"

    Friend Const strPromptForNewLimit As String = "strPromptForNewLimit"

    Friend Const strPropMemberType As String = "strPropMemberType"

    Friend Const strTmCode As String = "strTmCode"

    Friend Const strTmGrpCode As String = "strTmGrpCode"

    Friend Shared ReadOnly strTrue As String = Constants.General.TRUE_VALUE

    Friend Const strValuesInLakhs As String = "strValuesInLakhs"

End Class

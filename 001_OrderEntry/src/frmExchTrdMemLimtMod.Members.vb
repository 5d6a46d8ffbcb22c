''' <summary>
''' Members that the files of frmExchTrdMemLimtMod use and no file declares.
''' </summary>
Partial Public Class frmExchTrdMemLimtMod

    Friend cmeMemberType As Object

    Friend ExchTrdMemClrLmt As Object

    Friend ExchTrdMemSetCltLimit As Object

    Friend strCB As Object

    Friend strClrLimitValue As Object

    Friend strCmElmMarginFlag As Object

    Friend strCMEMemberType As Object

    Friend strDefaultGroupCode As Object

    Friend strDot As Object

    Friend strEmpty As Object

    Friend strExchangeSetLimit As Object

    Friend strFalse As Object

    Friend strLimitValue As Object

    Friend strMemberCodes As Object

    Friend strMemberTypeTM As Object

    Friend strPrompClientCode As Object

    Friend strPromptForNewLimit As Object

    Friend strPropMemberType As Object

    Friend strTmCode As Object

    Friend strTmGrpCode As Object

    Friend strTrue As Object

    Friend strValuesInLakhs As Object

End Class

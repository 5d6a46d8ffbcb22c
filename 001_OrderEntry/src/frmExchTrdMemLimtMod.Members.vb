''' <summary>
''' Members that the files of frmExchTrdMemLimtMod use and no file declares.
''' </summary>
Partial Public Class frmExchTrdMemLimtMod

    Friend Shared cmeMemberType As Object

    Friend Shared ExchTrdMemClrLmt As Object

    Friend Shared ExchTrdMemSetCltLimit As Object

    Friend Shared strCB As Object

    Friend Shared strClrLimitValue As Object

    Friend Shared strCmElmMarginFlag As Object

    Friend Shared strCMEMemberType As Object

    Friend Shared strDefaultGroupCode As Object

    Friend Shared strDot As Object

    Friend Shared strEmpty As Object

    Friend Shared strExchangeSetLimit As Object

    Friend Shared strFalse As Object

    Friend Shared strLimitValue As Object

    Friend Shared strMemberCodes As Object

    Friend Shared strMemberTypeTM As Object

    Friend Shared strPrompClientCode As Object

    Friend Shared strPromptForNewLimit As Object

    Friend Shared strPropMemberType As Object

    Friend Shared strTmCode As Object

    Friend Shared strTmGrpCode As Object

    Friend Shared strTrue As Object

    Friend Shared strValuesInLakhs As Object

End Class

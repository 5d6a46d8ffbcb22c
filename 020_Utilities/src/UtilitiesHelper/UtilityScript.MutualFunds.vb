Imports System.Text

Namespace UtilitiesHelper

    ''' <summary>
    ''' The mutual fund schemes of the star MF order window. A scheme's record is its fields joined
    ''' by "|"; the window reads a text without "|" as an unknown scheme. The client's masters hold
    ''' no table of schemes (MyContractFieldController names none), so every scheme is unknown.
    ''' </summary>
    Partial Public Class UtilityScript

        ''' <summary>Appends the record of a scheme code to pobjRecord (nothing for an unknown one).</summary>
        Public Function GetStraMFContracts(ByVal pobjRecord As StringBuilder, ByVal pstrSchemeCode As String, ByVal pstrFirst As String, _
                                           ByVal pstrSecond As String, ByVal pstrThird As String) As StringBuilder
            Return pobjRecord
        End Function

        ''' <summary>The record of a scheme code, or the code itself when it is unknown.</summary>
        Public Function GetSchemeDetails(ByVal pstrSchemeCode As String) As String
            Dim lstrRecord As String = GetStraMFContracts(New StringBuilder, pstrSchemeCode, "", "", "").ToString
            Return If(lstrRecord.Length = 0, pstrSchemeCode, lstrRecord)
        End Function

    End Class

End Namespace

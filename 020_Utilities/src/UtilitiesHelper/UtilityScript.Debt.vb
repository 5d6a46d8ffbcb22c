Namespace UtilitiesHelper

    Partial Public Class UtilityScript

        ''' <summary>
        ''' The bond of the debt market with the symbol and expiry given (the stored number; an empty
        ''' one is not compared): its face value, accrued interest, segment, tick size and maturity are
        ''' those of its contract's columns, which the masters' mapping names TradingUnit, PQFactor,
        ''' Series, TickSize and ExpiryDate.
        ''' </summary>
        Public Function GetDeptBond(ByVal pstrSymbol As String, ByVal pstrExpiryDate As String) As BOND
            Dim lobjBond As BOND = TryCast(GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_DEBT_VALUE), pstrSymbol, "", pstrExpiryDate, "", ""), BOND)
            If lobjBond IsNot Nothing Then
                lobjBond.FaceValue = lobjBond.TradingUnit
                lobjBond.Accrued_Interest = CDec(Val(lobjBond.PQFactor))
                lobjBond.Segment = lobjBond.Series
                lobjBond.ActualTickSize = CStr(lobjBond.TickSize)
                lobjBond.LongExpiryDate = lobjBond.ExpiryDate
            End If
            Return lobjBond
        End Function

    End Class

End Namespace

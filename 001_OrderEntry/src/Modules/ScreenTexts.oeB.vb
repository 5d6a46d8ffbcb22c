Namespace Constants
    ''' <summary>
    ''' The fast order entry reads Constants.Values.stringConstantString and .Flags, which 008
    ''' holds (OrderEntryScreens.cs); this program's own Constants.Values (ScreenTexts.vb) hides
    ''' 008's class from its files, so its nested classes stand here with 008's values.
    ''' </summary>
    Partial Friend Class Values
        Friend NotInheritable Class Flags
            Public Const CURRENCY_ACTIVATED As String = "CURRENCY_ACTIVATED"
            Public Const DERIVATIVE_ACTIVATED As String = "DERIVATIVE_ACTIVATED"
        End Class

        Friend NotInheritable Class stringConstantString
            Public Const DashCharacter As String = "-"
            Public Const FullStopCharacter As String = "."
            Public Const PercentageBlank As String = "% "
            Public Const OneHundredEightyFive As String = "185"
            Public Const OneHundredEightySeven As String = "187"
            Public Const TwoHundredThirtyNine As String = "239"
            Public Const TwoHundredAndSixtyTwo As String = "262"
            Public Const TwoHundredEightyFour As String = "284"
            Public Const FourHundredThirtyNine As String = "439"
            Public Const FiveHundredFortyTwo As String = "542"
            Public Const ThreeThousandThree As String = "3003"
            Public Const ThreeThousandFiftyTwo As String = "3052"
            Public Const ThreeThousandSixtyNine As String = "3069"
        End Class
    End Class
End Namespace

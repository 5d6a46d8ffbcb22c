' Keeps the NSE currency contract screen's captions in one sealed class reached through its shared
' Instance. Each read-only property returns the literal spelling of its own name on every read, so
' captions never change with culture or state. Two reads of one property return the same interned
' string. Inside namespace Local the bare name Strings binds to this class rather than to the
' Visual Basic runtime's Strings module, because members of the enclosing namespace are found
' before imported ones.
Namespace Local

    ''' <summary>
    ''' The texts of the NSE currency contract screen (captions and tab titles). The table's texts
    ''' are not in the source, so each member is a placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class Strings

        ''' <summary>
        ''' Created once by the shared initializer; the class keeps no instance state, so any other
        ''' instance made through the implicit public constructor answers exactly as this one does.
        ''' </summary>
        Friend Shared ReadOnly Property Instance As New Strings

        ''' <summary>
        ''' Instance members: callers read them as Strings.Instance.ContractNseCurrency, or through
        ''' any other instance, never through the class name alone.
        ''' </summary>
        Friend ReadOnly Property ContractNseCurrency As String
            Get
                Return "ContractNseCurrency"
            End Get
        End Property

        ''' <summary>
        ''' The returned text is the property name verbatim; renaming the property changes the name
        ''' callers use but not the caption unless the literal is edited too.
        ''' </summary>
        Friend ReadOnly Property TabTitleScriptPreference As String
            Get
                Return "TabTitleScriptPreference"
            End Get
        End Property

        ''' <summary>
        ''' TextAvgDelPer and TextDeliveryPercentage are separate texts, so a caption set from one
        ''' never equals the other.
        ''' </summary>
        Friend ReadOnly Property TextAvgDelPer As String
            Get
                Return "TextAvgDelPer"
            End Get
        End Property

        ''' <summary>
        ''' TextBasisOfFutureValue and TextBasisOfOptionValue differ only in Future versus Option.
        ''' </summary>
        Friend ReadOnly Property TextBasisOfFutureValue As String
            Get
                Return "TextBasisOfFutureValue"
            End Get
        End Property

        Friend ReadOnly Property TextBasisOfOptionValue As String
            Get
                Return "TextBasisOfOptionValue"
            End Get
        End Property

        Friend ReadOnly Property TextBoardLotQty As String
            Get
                Return "TextBoardLotQty"
            End Get
        End Property

        ''' <summary>
        ''' The text keeps the member's spelling, Clousure included, since it is a copy of the name.
        ''' </summary>
        Friend ReadOnly Property TextBookClousureDate As String
            Get
                Return "TextBookClousureDate"
            End Get
        End Property

        Friend ReadOnly Property TextDeliveryMarginRate As String
            Get
                Return "TextDeliveryMarginRate"
            End Get
        End Property

        Friend ReadOnly Property TextDeliveryPercentage As String
            Get
                Return "TextDeliveryPercentage"
            End Get
        End Property

        Friend ReadOnly Property TextDividendYield As String
            Get
                Return "TextDividendYield"
            End Get
        End Property

        ''' <summary>
        ''' TextELM, TextMBQ, TextNSEEQ and TextZALVITRO keep their capitals in the returned text,
        ''' so an ordinal comparison with any other casing of them fails.
        ''' </summary>
        Friend ReadOnly Property TextELM As String
            Get
                Return "TextELM"
            End Get
        End Property

        Friend ReadOnly Property TextEquityInPlay As String
            Get
                Return "TextEquityInPlay"
            End Get
        End Property

        Friend ReadOnly Property TextExchange As String
            Get
                Return "TextExchange"
            End Get
        End Property

        Friend ReadOnly Property TextExpiryDate As String
            Get
                Return "TextExpiryDate"
            End Get
        End Property

        Friend ReadOnly Property TextFaceValue As String
            Get
                Return "TextFaceValue"
            End Get
        End Property

        Friend ReadOnly Property TextFreezeLimit As String
            Get
                Return "TextFreezeLimit"
            End Get
        End Property

        Friend ReadOnly Property TextHolding As String
            Get
                Return "TextHolding"
            End Get
        End Property

        ''' <summary>
        ''' TextHoldingLast3Month and TextVolumeLast3Mon end differently, Month against Mon, and
        ''' each text keeps its own ending.
        ''' </summary>
        Friend ReadOnly Property TextHoldingLast3Month As String
            Get
                Return "TextHoldingLast3Month"
            End Get
        End Property

        ''' <summary>
        ''' TextIndexFuture and TextIndexOption likewise differ in their last word only.
        ''' </summary>
        Friend ReadOnly Property TextIndexFuture As String
            Get
                Return "TextIndexFuture"
            End Get
        End Property

        Friend ReadOnly Property TextIndexOption As String
            Get
                Return "TextIndexOption"
            End Get
        End Property

        ''' <summary>
        ''' TextInfo1 to TextInfo11 return eleven distinct texts; they are declared in text order
        ''' (1, 10, 11, 2 and so on), which has no effect on any value.
        ''' </summary>
        Friend ReadOnly Property TextInfo1 As String
            Get
                Return "TextInfo1"
            End Get
        End Property

        Friend ReadOnly Property TextInfo10 As String
            Get
                Return "TextInfo10"
            End Get
        End Property

        Friend ReadOnly Property TextInfo11 As String
            Get
                Return "TextInfo11"
            End Get
        End Property

        Friend ReadOnly Property TextInfo2 As String
            Get
                Return "TextInfo2"
            End Get
        End Property

        Friend ReadOnly Property TextInfo3 As String
            Get
                Return "TextInfo3"
            End Get
        End Property

        Friend ReadOnly Property TextInfo4 As String
            Get
                Return "TextInfo4"
            End Get
        End Property

        Friend ReadOnly Property TextInfo5 As String
            Get
                Return "TextInfo5"
            End Get
        End Property

        Friend ReadOnly Property TextInfo6 As String
            Get
                Return "TextInfo6"
            End Get
        End Property

        Friend ReadOnly Property TextInfo7 As String
            Get
                Return "TextInfo7"
            End Get
        End Property

        Friend ReadOnly Property TextInfo8 As String
            Get
                Return "TextInfo8"
            End Get
        End Property

        Friend ReadOnly Property TextInfo9 As String
            Get
                Return "TextInfo9"
            End Get
        End Property

        Friend ReadOnly Property TextInstrument As String
            Get
                Return "TextInstrument"
            End Get
        End Property

        ''' <summary>
        ''' TextLowerPriceBand and TextUpperPriceBand share the PriceBand ending.
        ''' </summary>
        Friend ReadOnly Property TextLowerPriceBand As String
            Get
                Return "TextLowerPriceBand"
            End Get
        End Property

        Friend ReadOnly Property TextMBQ As String
            Get
                Return "TextMBQ"
            End Get
        End Property

        ''' <summary>
        ''' TextNext, TextOK and TextReset return three different texts, so code comparing a
        ''' control's caption against them matches at most one.
        ''' </summary>
        Friend ReadOnly Property TextNext As String
            Get
                Return "TextNext"
            End Get
        End Property

        ''' <summary>
        ''' TextNoDeliveryEnd and TextNoDeliveryStart share the TextNoDelivery start, so a
        ''' StartsWith test on it matches both.
        ''' </summary>
        Friend ReadOnly Property TextNoDeliveryEnd As String
            Get
                Return "TextNoDeliveryEnd"
            End Get
        End Property

        Friend ReadOnly Property TextNoDeliveryStart As String
            Get
                Return "TextNoDeliveryStart"
            End Get
        End Property

        Friend ReadOnly Property TextNormalMarginRate As String
            Get
                Return "TextNormalMarginRate"
            End Get
        End Property

        Friend ReadOnly Property TextNormalMarkets As String
            Get
                Return "TextNormalMarkets"
            End Get
        End Property

        Friend ReadOnly Property TextNSEEQ As String
            Get
                Return "TextNSEEQ"
            End Get
        End Property

        Friend ReadOnly Property TextOK As String
            Get
                Return "TextOK"
            End Get
        End Property

        Friend ReadOnly Property TextPERatio As String
            Get
                Return "TextPERatio"
            End Get
        End Property

        Friend ReadOnly Property TextPriceFlag As String
            Get
                Return "TextPriceFlag"
            End Get
        End Property

        Friend ReadOnly Property TextRateOfInterest As String
            Get
                Return "TextRateOfInterest"
            End Get
        End Property

        Friend ReadOnly Property TextReset As String
            Get
                Return "TextReset"
            End Get
        End Property

        ''' <summary>
        ''' TextScriptAbbreviationInstrument and TextScripType spell Script and Scrip differently,
        ''' and the texts keep those spellings.
        ''' </summary>
        Friend ReadOnly Property TextScriptAbbreviationInstrument As String
            Get
                Return "TextScriptAbbreviationInstrument"
            End Get
        End Property

        Friend ReadOnly Property TextScripType As String
            Get
                Return "TextScripType"
            End Get
        End Property

        ''' <summary>
        ''' The margin-rate texts (Delivery, Normal, Special, SecurityWise) all end in MarginRate;
        ''' only their starts tell them apart.
        ''' </summary>
        Friend ReadOnly Property TextSecurityWiseMarginRate As String
            Get
                Return "TextSecurityWiseMarginRate"
            End Get
        End Property

        Friend ReadOnly Property TextSellingPrice As String
            Get
                Return "TextSellingPrice"
            End Get
        End Property

        Friend ReadOnly Property TextSeries As String
            Get
                Return "TextSeries"
            End Get
        End Property

        Friend ReadOnly Property TextSpecialMarginRate As String
            Get
                Return "TextSpecialMarginRate"
            End Get
        End Property

        Friend ReadOnly Property TextSymbol As String
            Get
                Return "TextSymbol"
            End Get
        End Property

        Friend ReadOnly Property TextUpperPriceBand As String
            Get
                Return "TextUpperPriceBand"
            End Get
        End Property

        Friend ReadOnly Property TextVolume As String
            Get
                Return "TextVolume"
            End Get
        End Property

        Friend ReadOnly Property TextVolumeLast3Mon As String
            Get
                Return "TextVolumeLast3Mon"
            End Get
        End Property

        Friend ReadOnly Property TextWarrants As String
            Get
                Return "TextWarrants"
            End Get
        End Property

        ''' <summary>
        ''' Last member; each further caption needs another property of the same read-only form,
        ''' since the class reads no table.
        ''' </summary>
        Friend ReadOnly Property TextZALVITRO As String
            Get
                Return "TextZALVITRO"
            End Get
        End Property

    End Class

End Namespace

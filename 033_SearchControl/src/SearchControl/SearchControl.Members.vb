Imports Utilities.UtilitiesHelper

Namespace SearchControl
    Partial Public Class SearchControl

        ' What each Show*/Disable* property was last set to.
        Private mblnShowSeries As Boolean
        Private mblnShowBuySell As Boolean
        Private mblnShowExchange As Boolean
        Private mblnShowMarket As Boolean
        Private mblnDisableFields As Boolean
        Private mblnDisableBuyIntra As Boolean
        Private mblnShowInstrumentType As Boolean
        Private mblnShowOptionType As Boolean
        Private mblnShowSegment As Boolean
        Private mblnShowSymbol As Boolean
        Private mblnShowAccount As Boolean
        Private mblnShowBackOfficeNProfile As Boolean
        Private mblnShowIntraDay As Boolean
        Private mblnShowDeliverySegments As Boolean
        Private mblnShowProfile As Boolean
        Private mblnShowId As Boolean
        Private mblnShowIntraDayBuySell As Boolean
        Private mblnShowAggregate As Boolean
        Private mblnShowExpiryDate As Boolean
        Private mblnShowStrikePrice As Boolean
        Private mblnShowProduct As Boolean

        Private mobjLoginDetails As UtilityLoginDetails
        ''' <summary>The tokens of the chosen securities and contracts; -1 is an empty slot.</summary>
        Private lngSecurityCodes(0) As Long
        Private lngContractCodes(0) As Long

        ''' <summary>
        ''' The exchange/market/segment helper that Load takes, the same one the exchange, market
        ''' and segment handlers read.
        ''' </summary>
        Private Property mobjUtilityEMS() As UtilityEMS
            Get
                Return m_clsUtilsEMS
            End Get
            Set(ByVal value As UtilityEMS)
                m_clsUtilsEMS = value
            End Set
        End Property

        ''' <summary>The scripts of the masters that Load takes, the same ones the handlers read.</summary>
        Private Property mobjScript() As UtilityScript
            Get
                Return m_clsUtilsScript
            End Get
            Set(ByVal value As UtilityScript)
                m_clsUtilsScript = value
            End Set
        End Property

        ''' <summary>True in the cash module, where the control lists no exchanges or scripts.</summary>
        Private Function IsCM() As Boolean
            Return m_IsCashModule
        End Function

    End Class
End Namespace

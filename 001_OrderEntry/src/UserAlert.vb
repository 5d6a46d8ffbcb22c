' Describes a price alert on one instrument or index and builds the keys used to look up its
' market-by-price data. Is_IndexAlert, decided by whether IndexName is blank, chooses between a
' 60-prefixed instrument layout and a 69-prefixed index layout, and records that prefix in MyKey
' for ToString. ArbitrageMBPKey builds the counterpart instrument's key from ZALVITROToken or
' NSEToken. The per-condition rules are held in the UserAlertDetails list.
Imports System.Text

Public Class UserAlert
    ''' <summary>
    ''' Written only as a side effect of reading Is_IndexAlert, to "60" or "69", and read only by
    ''' ToString.
    ''' </summary>
    Private MyKey As String

    Public Property UserAlertDetails As New List(Of UserAlertDetails)
    Public Property AlertId As Integer
    Public Property UserId As Integer
    Public Property ExchangeId As Integer
    Public Property MarketId As Integer
    Public Property Token As Integer
    ''' <summary>
    ''' Both arbitrage tokens start at -1, so Is_Arbitrage stays false until each is set to a
    ''' positive token.
    ''' </summary>
    Public Property ZALVITROToken As Integer = -1
    Public Property NSEToken As Integer = -1

    Public Property IndexName As String = getEmptyString()
    Public Property Count As Integer
    Public Property Interval As Integer
    Public Property ValidUpTo As Date
    Public Property Remarks As String
    Public Property Symbol As String


    Public ReadOnly Property Is_IndexAlert As Boolean
        Get
            If String.IsNullOrWhiteSpace(IndexName) Then
                MyKey = CStr(60)
                Return False
            Else
                MyKey = CStr(69)
                Return True
            End If
        End Get
    End Property


    Public ReadOnly Property Is_Arbitrage As Boolean
        Get
            If ZALVITROToken > 0 AndAlso NSEToken > 0 Then
                Return True
            Else
                Return False
            End If

        End Get

    End Property


    Public ReadOnly Property MBPMessageKey As String
        Get
            Dim pstrMBPKey As New StringBuilder()

            ' An instrument key joins 60, the start marker, MarketId, Token and the exchange text
            ' with field separators. For example, MarketId 1 and Token 500 give 60, marker, 1,
            ' separator, 500, separator, then the exchange string. An index key carries only 69,
            ' the marker and Token.
            If Not Is_IndexAlert Then
                pstrMBPKey.Append(60)
                pstrMBPKey.Append(Constants.MBPBean.START_OF_CONTENT)
                pstrMBPKey.Append(MarketId)
                pstrMBPKey.Append(Constants.MBPBean.FIELD_SEPERATOR)
                pstrMBPKey.Append(Token)
                pstrMBPKey.Append(Constants.MBPBean.FIELD_SEPERATOR)
                pstrMBPKey.Append(gobjUtilityEMS.GetExchangeString(CStr(ExchangeId)))
            Else
                pstrMBPKey.Append(69)
                pstrMBPKey.Append(Constants.MBPBean.START_OF_CONTENT)
                pstrMBPKey.Append(Token)
            End If

            Return pstrMBPKey.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Index alerts yield an empty key. A ZALVITRO alert points at its NSE token, any other exchange at
    ''' its ZALVITRO token.
    ''' </summary>
    Public ReadOnly Property ArbitrageMBPKey As String
        Get
            Dim pstrMBPKey As New StringBuilder()

            If Not Is_IndexAlert Then
                pstrMBPKey.Append(60)
                pstrMBPKey.Append(Constants.MBPBean.START_OF_CONTENT)
                pstrMBPKey.Append(MarketId)
                pstrMBPKey.Append(Constants.MBPBean.FIELD_SEPERATOR)

                If ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    pstrMBPKey.Append(NSEToken)
                    pstrMBPKey.Append(Constants.MBPBean.FIELD_SEPERATOR)
                    pstrMBPKey.Append(Constants.General.EX_NSE)
                Else
                    pstrMBPKey.Append(ZALVITROToken)
                    pstrMBPKey.Append(Constants.MBPBean.FIELD_SEPERATOR)
                    pstrMBPKey.Append(Constants.General.EX_ZALVITRO)
                End If

            End If

            Return pstrMBPKey.ToString()
        End Get
    End Property




    Public Overrides Function ToString() As String
        Dim pstrSb As New StringBuilder()

        ' The empty block still reads Is_IndexAlert, which sets MyKey before it is appended below.
        ' Without it, a fresh instance would append Nothing as its prefix.
        If Is_IndexAlert Then
        End If

        pstrSb.Append(MyKey)
        pstrSb.Append(Constants.General.HASH)
        ' ExchangeId 2, MarketId 1 and Token 500 give 60, HASH, 2, HASH, 1, HASH, 500. An index
        ' alert gives 69, HASH, 500. This is the HASH layout that UserAlertHitNotification.Key
        ' splits.
        If Not Is_IndexAlert Then
            pstrSb.Append(ExchangeId)
            pstrSb.Append(Constants.General.HASH)
            pstrSb.Append(MarketId)
            pstrSb.Append(Constants.General.HASH)
        End If
        pstrSb.Append(Token)

        Return pstrSb.ToString()
    End Function
End Class

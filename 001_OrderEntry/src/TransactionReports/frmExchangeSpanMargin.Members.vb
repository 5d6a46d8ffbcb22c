Namespace TransactionReports

    ''' <summary>
    ''' Members that the files of frmExchangeSpanMargin use and no file declares.
    ''' </summary>
    Partial Public Class frmExchangeSpanMargin

        ''' <summary>The caption of the window's messages and the prefix of its log lines.</summary>
        Friend Const XWO As String = "XWO"
        Friend Const exp As String = "exp"

        ''' <summary>The fields of the span margin request, each sent under its label.</summary>
        Private Enum Label
            SCRIPTCODE
            Instruement_txt
            Symbol
            EXPIRYDATE
            Strikeprice
            optiontype
            FixedMargin
        End Enum

        ''' <summary>The request of the exchange span margin.</summary>
        Private NotInheritable Class TradeMessageType
            Public Const B57 As String = "B57"
        End Class

        ''' <summary>The label of a field: a placeholder made from its name.</summary>
        Private Shared Function Getlabel(ByVal penmLabel As Label) As String
            Return penmLabel.ToString()
        End Function

        ''' <summary>Exchange and market lookups: the session's one.</summary>
        Private Shared ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return gobjUtilityEMS
            End Get
        End Property

        Private Shared Function FetchScriptExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return gobjUtilityScript.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
        End Function

        Private Shared Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrExpiryDate As String, ByVal pintMarketId As Integer) As Long
            Return gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pstrExpiryDate, pintMarketId)
        End Function

        ''' <summary>Posts a request to the application server.</summary>
        Private Shared Function SendDataToServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                                 ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        ''' <summary>Sets the size of the search panel's font, which its controls inherit.</summary>
        Private Shared Sub DisposeForm(ByVal pobjPanel As Control, ByVal pdblFontSize As Double)
            pobjPanel.Font = New Font(pobjPanel.Font.FontFamily, CSng(pdblFontSize))
        End Sub

    End Class

End Namespace

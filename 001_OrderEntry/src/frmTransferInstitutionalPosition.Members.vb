''' <summary>
''' Members that the files of frmTransferInstitutionalPosition use and no file declares.
''' </summary>
Partial Public Class frmTransferInstitutionalPosition

    ''' <summary>The caption of the window's messages.</summary>
    Friend Const g_LTPRT_Title As String = "g_LTPRT_Title"
    ''' <summary>Whether the exchange list opens on the USE exchange; it opens on the first one.</summary>
    Friend Const g_BlnExchanges As Boolean = False

    ''' <summary>Exchange and market lookups, contract lookups, the signed-in user: the session's ones.</summary>
    Private Shared ReadOnly Property g_UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    Private Shared ReadOnly Property g_ContractCache As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property

    Private Shared ReadOnly Property g_LoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>Posts a request to the application server.</summary>
    Private Shared Function GetStringMessage(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                             ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

End Class

Namespace OrderEntry

''' <summary>
''' Members that the files of DerivativesOrderInfo use and no file declares.
''' </summary>
Partial Class DerivativesOrderInfo

    Friend BOLT As Object

    Friend NotInheritable Class Support
        Public Const FAKE_MESSAGE_STATUS_AMEND As String = "FAKE_MESSAGE_STATUS_AMEND"
        Public Const FAKE_MESSAGE_STATUS_INSERT As String = "FAKE_MESSAGE_STATUS_INSERT"
        Public Const INCORRECT_STRIKE_PRICE As String = "INCORRECT_STRIKE_PRICE"
        Public Const NEGATIVE_FLAG As String = "NEGATIVE_FLAG"
        Public Const RECORD_DELIMITER As String = "RECORD_DELIMITER"
    End Class

End Class

End Namespace

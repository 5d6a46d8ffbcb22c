''' <summary>
''' The texts of the exchange error messages window: its captions and font, the title of its
''' message boxes, and the request of an exchange's error messages with its fields.
''' </summary>
Partial Public Class frmExchangeErrorMessages

    Private NotInheritable Class Captions
        Public Const EMPTYSTRING As String = ""
        Public Const ERRORSTR As String = "Error Messages"
        Public Const INFO As String = "Information Messages"
        Public Const UNKNOWN As String = "Messages"
    End Class

    Private NotInheritable Class CaptionStrings
        Public Shared ReadOnly FONT As String = GUI.GUIFonts.FONTNAME
    End Class

    Private ReadOnly Property gstrModuleName As String
        Get
            Return gstrMyTitle
        End Get
    End Property

    Private Const REQUEST_CODE_EXCHANGE_ERR_MSG_XCHG As String = "/ExchangeErrorMessages"
    Private Const FIELD_MESSAGE_TYPE As String = "MESSAGETYPE"
    Private Const FIELD_EXCHANGE_ID As String = "EXCHANGEID"
    Private Const FIELD_SEGMENT_ID As String = "SEGMENTID"
    ''' <summary>The tag in the reply where the message text starts, and the label put before the reply.</summary>
    Private Const CAPTION_PARAM3TAG As String = "PARAM3"
    Private Const CAPTION_MESSAGE_PREFIX As String = "Message "

End Class

' A form for fetching exchange error messages: the user picks an exchange, segment, market and
' message type, then clicks to send a request. The exchange, market and segment combos are filled
' on load, and a change upstream refills the combos below it. Choosing a message type sets
' MessageType, which also sets the window title. The click handler checks the combination, sends
' the message type, exchange id and segment id, then reformats the reply into the list control.
#Region " Option Explicit On "
Option Explicit On
#End Region

#Region " Option Strict On "
Option Strict On
#End Region

#Region " Namespace Imports "
Imports InheritedList
Imports GUI
Imports System.ComponentModel
Imports MiteVia
#End Region

#Region " frmExchangeErrorMessages Class "
''' <summary>
''' Make New User Interface
''' Based on old code
''' Renmerio Exchange Error Messages
''' </summary>
''' <remarks></remarks>
Public Class frmExchangeErrorMessages
    Inherits cmpForm

#Region " Private Variables "
    ''' <summary>
    ''' Stays 0 until a message type is chosen, and the click handler sends nothing while it is 0 or
    ''' less.
    ''' </summary>
    Private mlngMessageType As Long
#End Region

#Region " Constants "

#End Region

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region " Properties "

    Public Property MessageType() As Long
        Get
            Return mlngMessageType
        End Get
        Set(ByVal Value As Long)
            ' Any value outside 1 to 4 leaves the window title set to the empty caption.
            Dim strTitle As String = Captions.EMPTYSTRING
            mlngMessageType = Value
            Select Case Value
                Case 1
                    strTitle = Captions.ERRORSTR
                Case 2
                    strTitle = Captions.INFO
                Case 3, 4
                    strTitle = Captions.UNKNOWN
            End Select
            Me.Text = strTitle
        End Set
    End Property

#End Region

#Region " Methods "
#Region "Event Methods "
    Private Sub btnGetMessages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetMessages.Click

        Const plngNO_OF_PARAMS As Integer = 6
        Dim strMarketType As String
        Dim strMessage As String = Captions.EMPTYSTRING
        Dim strExchangeId As String
        Dim strSegmentId As String
        Dim stTag As String

        Dim astrRequest(0 To plngNO_OF_PARAMS) As String
        Dim astrValue(0 To plngNO_OF_PARAMS) As String

        strExchangeId = cboExchange.Text.Trim
        strSegmentId = cboSegment.Text.Trim
        strMarketType = cboMarket.Text.Trim
        strMessage = gobjUtilityEMS.ValidEMSCombination(strExchangeId, strSegmentId, strMarketType)
        ' Any non-empty text from validation means the combination is rejected, so it is shown and
        ' no request is sent.
        If CDbl(Trim(CStr(strMessage.Length))) > 0 Or strMessage.Trim <> Captions.EMPTYSTRING Then
            CommonDialog.MyMessage.Show(strMessage, gstrModuleName, Me.Text, CommonDialog.CustomDialogIcons.dlgIconInformation)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Blocks the request until cboErrorNo has a selection, because a SelectedIndex of -1 maps
        ' to MessageType 0.
        If mlngMessageType <= 0 Then Exit Sub
        ' The request uses ids looked up from the combos rather than the trimmed display text used
        ' for validation.
        strExchangeId = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox))
        strSegmentId = gobjUtilityEMS.GetSegmentId(CType(cboSegment, ComboBox))
        astrRequest(0) = FIELD_MESSAGE_TYPE
        astrValue(0) = mlngMessageType.ToString
        astrRequest(1) = FIELD_EXCHANGE_ID
        astrValue(1) = strExchangeId
        astrRequest(2) = FIELD_SEGMENT_ID
        astrValue(2) = strSegmentId
        Try
            Try
                strMessage = SendRequest(REQUEST_CODE_EXCHANGE_ERR_MSG_XCHG, astrRequest, astrValue, False, Nothing, False, Captions.EMPTYSTRING)
            Catch objException As Exception
                CommonDialog.MyMessage.Show(objException.Message, gstrModuleName, Me.Text, CommonDialog.CustomDialogIcons.dlgIconError)
            End Try
            stTag = CAPTION_PARAM3TAG
            ' The reply text runs from index 3 up to the tag, then a colon and tab, then the tag
            ' and the rest. For example, with the tag at index 10, characters 3 to 9 are kept. If
            ' the tag is missing or the reply is too short, Substring throws and the outer Catch
            ' reports it.
            strMessage = CAPTION_MESSAGE_PREFIX & strMessage.Substring(3, strMessage.IndexOf(stTag) - 3) & ":" & vbTab & strMessage.Substring(strMessage.IndexOf(stTag))
            ctlInheritedList.SetMessage(strMessage)
            ctlInheritedList.Refresh()
        Catch objExp As Exception
            CommonDialog.MyMessage.Show(objExp.Message, gstrModuleName, Me.Text, CommonDialog.CustomDialogIcons.dlgIconError)
        End Try
    End Sub

    Private Sub cboMessage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboErrorNo.SelectedIndexChanged
        ' Maps the list position to a type, so index 0 gives 1 (error), index 1 gives 2 (info),
        ' and indexes 2 and 3 give 3 and 4 (unknown).
        Me.MessageType = cboErrorNo.SelectedIndex + 1
    End Sub

    Private Sub frmExchangeErrorMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComboWithValues()
    End Sub

    ''' <summary>
    ''' Fills the combos in the order exchange, market, segment, the same order the change handlers
    ''' refill them in.
    ''' </summary>
    Public Sub FillComboWithValues()
        gobjUtilityEMS.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        gobjUtilityEMS.FillMarketCombo(CType(cboMarket, ComboBox), True)
        gobjUtilityEMS.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)
    End Sub

    ''' <summary>
    ''' A new exchange refills both the market and segment combos.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.FillMarketCombo(CType(cboMarket, ComboBox), True)
        gobjUtilityEMS.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMarket.SelectedIndexChanged
        ' A new market refills only the segment combo.
        gobjUtilityEMS.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)
    End Sub
#End Region

#End Region

End Class

#End Region

Imports CommonDialog
Imports Constants.General

''' <summary>
''' Members of the multi-leg order entry that the main window uses and no file declares, the
''' window's start, and the request path its order goes by.
''' </summary>
Partial Public Class frmMultilegOrderEntryPanel

    Public Sub New()
        InitializeComponent()
        JoinDesignerControls()
    End Sub

    ''' <summary>
    ''' The designer makes the window's controls under other names than its code reads them by: the
    ''' order button is the one Enter presses (the window's accept button), its clear button the
    ''' other button beside it, the exchange box the one box of its header, listing the session's
    ''' exchanges; a new window sends a new order.
    ''' </summary>
    Private Sub JoinDesignerControls()
        btnSubmit = btnClearRefine
        btnClear = btnLess
        cmbExchange = cmbContract
        DrpExchange = cmbContract
        MyCurrentUserData.ClientExchangeDetail.FillExchangeCombo(DrpExchange)
        ChangeLabeltoSubmit()
    End Sub

    ''' <summary>The order's modification: the submit button reads Modify.</summary>
    Friend Sub ChangeLabeltoModify()
        btnSubmit.Text = MultilegModes.Modify
    End Sub

    ''' <summary>A new order: the submit button reads as the order code expects of one.</summary>
    Friend Sub ChangeLabeltoSubmit()
        btnSubmit.Text = SUBMIT_NEW
    End Sub

#Region "Requests"

    ''' <summary>The window sends its requests itself, and keeps the outcome of the last one.</summary>
    Friend ReadOnly Property gobjSendReceiveMessages As frmMultilegOrderEntryPanel
        Get
            Return Me
        End Get
    End Property

    Friend g_IsOrderPlaced As Boolean
    Friend g_IsModificationError As Boolean

    ''' <summary>
    ''' Sends the order by the program's request path (GetDataFromServer, whose arguments these
    ''' are) and reads the server's reply: the order is placed, or refused (a refused change is a
    ''' modification error); the reply's message, the legs' order numbers or the reason, is shown and
    ''' the main window told.
    ''' </summary>
    Friend Function PlaceOrderReQCONTRACTNew(ByVal pstrServlet As String, ByVal parrNames As String(), ByVal parrValues As String(), ByVal pblnSecure As Boolean,
                                             ByVal pobjResponse As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Dim lstrReply As String = GetDataFromServer(pstrServlet, parrNames, parrValues, pblnSecure, pobjResponse, pblnIsOrderBook, pstrOrderNumber)
        Dim lobjReply As New RecordSplitter.RecordHelper(lstrReply)
        g_IsOrderPlaced = lobjReply.getField(0, 0) = SUCCESS_FLAG
        g_IsModificationError = Not g_IsOrderPlaced AndAlso pstrServlet = REQ_CONTRACT_ORDER_MOD
        RaiseEvent OrderSent(lobjReply.getField(0, 1), String.Empty)
        MyMessage.Show(lobjReply.getField(0, 1), MessageTitleInformation, Text, CustomDialogIcons.Information)
        Return lstrReply
    End Function

    Friend ReadOnly Property MessageTitleInformation As String
        Get
            Return Text
        End Get
    End Property

    ''' <summary>The user's order preferences of each exchange, market and side, as the fast order panel reads them.</summary>
    Friend ReadOnly Property _htWatchListMapping As Hashtable
        Get
            Return gstrOrdSettings
        End Get
    End Property

    ''' <summary>The protection percentage of an order when neither its scrip nor the user sets one: none.</summary>
    Friend ReadOnly SEBIDefaultProtectiionPerFtd As Double = 0

    ''' <summary>The order's entry boxes that a refused order clears: a shown text and its value.</summary>
    Friend NotInheritable Class EntryBoxes
        Public ReadOnly TxtDisplay As New TextBox
        Public ReadOnly TxtValue As New TextBox
    End Class

    Friend ReadOnly QuantityEntry As New EntryBoxes
    Friend ReadOnly VolumeRemainingEntry As New EntryBoxes
    Friend ReadOnly DiscloseQuantityEntry As New EntryBoxes
    Friend ReadOnly ProtectionPercentEntry As New EntryBoxes

#End Region

End Class

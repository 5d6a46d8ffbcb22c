' Shows the details of one trade, or a count of several selected trades, and lets the user send a
' new back-office id and participant code for them to the server. The caller picks a mode with
' EditTrade or EditMultipleTrades. Both set lblTrId.Text and mlngMultipleTradesCount, which
' btnSave_Click later reads to confirm and build the edit request. Before a back-office selection
' is made, SetModifyTradeExchMkt should store the exchange and market names, because each
' selection change calls SetParticipantCode, which uses them to filter participant codes. A save
' clears the fields and closes the form whatever the server answers.
Imports CommonDialog
Imports GUI
Imports Constants
Imports Utilities
Imports RecordSplitter
Imports Utilities.UtilitiesHelper


Public Class frmModifyTrade

#Region "Enums"
    Public Enum ModifyTrade
        TRADEID = 0
        BACKOFFICEID = 1
        PARTICIPANTCODE = 2
    End Enum
#End Region

#Region "Member Variables"

    Private LoginDetails_private As UtilityLoginDetails
    ''' <summary>
    ''' Setting the details also passes them to the back-office selector, when that control exists,
    ''' and allows a blank entry in its combo.
    ''' </summary>
    Public Property LoginDetails() As UtilityLoginDetails
        Get
            Return LoginDetails_private
        End Get
        Set(ByVal Value As UtilityLoginDetails)
            LoginDetails_private = Value
            If Not ctlBackOfficeTradeMod Is Nothing Then
                ctlBackOfficeTradeMod.BlankAllowInCombo = True
                ctlBackOfficeTradeMod.LoginDetails = LoginDetails_private
            End If
        End Set
    End Property

    ''' <summary>
    ''' EditTrade sets this to NUM_1 and EditMultipleTrades sets it to the caller's count;
    ''' btnSave_Click asks for confirmation only when it is above NUM_1.
    ''' </summary>
    Private mlngMultipleTradesCount As Long      ' Contains no of trades to modify
    ''' <summary>
    ''' Only when this is True does a successful save show the success message.
    ''' </summary>
    Private objIsOpenFromTrade As Boolean

    ''' <summary>
    ''' Exchange and market names that SetParticipantCode turns into ids when it filters participant
    ''' codes.
    ''' </summary>
    Public mtstrExch As String
    Public mtstrMkt As String
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pblnIsOpenFromTrade"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pblnIsOpenFromTrade As Boolean)
        MyBase.New()

        InitializeComponent()

        ' The flag is kept for btnSave_Click, which uses it to decide whether to report success.
        objIsOpenFromTrade = pblnIsOpenFromTrade

    End Sub

#End Region

#Region "Member Functions"

    ''' <summary>
    ''' Sends Trade ID to the server and get the trade information from the server.
    ''' </summary>
    ''' <param name="plngTradeId">Trade id to modify.</param>
    ''' <returns>Returns empty string if success.</returns>
    ''' <remarks></remarks>
    Public Function EditTrade(ByVal plngTradeId As Long) As String

        ' Returns "" once the trade is shown. When the reply does not start with the record start
        ' tag, it returns the text in field (0, 1) of the reply instead.
        Dim lstrOutput As String = ""
        Dim loArgName(NUM_3) As String
        Dim loArgVal(NUM_3) As String

        Dim loTradeHelper As RecordHelper
        Dim blnIsOnline As Boolean = False

        loArgName(NUM_0) = SERVLET_PARAM_GLOBAL_ID
        loArgVal(NUM_0) = CStr(plngTradeId)

        Cursor = Cursors.WaitCursor

        lblInfo.Text = LABEL_INFO
        ' Single-trade layout: the detail panel is shown, Panel2 moves below it and the form grows
        ' to 872 by 250, while EditMultipleTrades uses 570 by 130.
        mlngMultipleTradesCount = NUM_1
        Panel1.Visible = True
        Panel2.Location = New Point(0, 112)
        MyBase.Size = New Size(872, 250)

        Try
            'Pre Edit Trade
            If WindowAccessManager.IsWindowAccessible(objLoginDetails.UserId, objLoginDetails.UserBackOfficeId) Then

                Dim objTrade As New ZALRORO.Trade
                ' The lock keeps other threads off TradeDB between opening the table and reading
                ' the trade.
                SyncLock TradeDB
                    ZALRORO.Trade.OpenTable(TradeDB, objLoginDetails.UserId, False)

                    lstrOutput = objTrade.GetPreEditTradeUsingTradeId(TradeDB, plngTradeId)
                End SyncLock
                blnIsOnline = True

            Else
                lstrOutput = CreateServletUrl_SendMessage( _
                                                        TradeBean.SERVLET_NAME_PRE_EDIT_TRADE, _
                                                        loArgName, _
                                                        loArgVal, _
                                                        False, _
                                                        Nothing, _
                                                        False, _
                                                        "" _
                                                        )
            End If

        Catch ex As Exception
            ' A failed fetch is only logged, and lstrOutput is parsed below with whatever value it
            ' then holds.
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try

        ' Create Record Helper
        loTradeHelper = New RecordHelper(lstrOutput)

        Try
            If loTradeHelper.getField(NUM_0, NUM_0) = TAG_RECORD_START Then
                Dim lstBackOfficeId As String
                Dim lstParticipantCode As String
                Dim lstTradeId As String
                Dim lstExchange As String
                Dim lstSymbol As String
                Dim lstInstName As String
                Dim lstExpiryDate As String
                Dim lstStrikePrice As String
                Dim lstOptType As String
                Dim lstTradeTime As String
                Dim lstPrice As String
                Dim lstQuantity As String
                Dim lstTradeNo As String

                lstTradeId = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Id)
                ' The exchange comes from a different column by source: f_Exchange for a local
                ' read, f_Source for a servlet reply.
                If blnIsOnline Then
                    lstExchange = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Exchange)
                Else
                    lstExchange = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Source)
                End If
                lstSymbol = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Symbol)
                lstInstName = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_InstrumentType)
                lstExpiryDate = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_ExpiryDate)
                lstStrikePrice = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_StrikePrice)
                lstOptType = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_OptionType)
                lstTradeTime = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_TradeTime)
                lstPrice = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Price)
                lstQuantity = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Volume)
                lstTradeNo = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_Number)
                lstBackOfficeId = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_BackOfficeId)
                lstParticipantCode = loTradeHelper.getFieldByName(General.ROW_DATA_START, TradeBean.f_ParticipantCode)

                lblTrId.Text = lstTradeId
                lblExchvalue.Text = lstExchange
                lblInstNameDisplay.Text = lstInstName
                lblSymbolDisplay.Text = lstSymbol
                lblExpiryDateDisplay.Text = lstExpiryDate
                lblStrikePriceDisplay.Text = lstStrikePrice
                lblOptTypeDisplay.Text = lstOptType
                lblTradeTimeDisplay.Text = lstTradeTime
                lblPriceDisplay.Text = lstPrice
                lblQtyDisplay.Text = lstQuantity
                lblTradeNoDisplay.Text = lstTradeNo
                lblBackOfficeIdValue.Text = lstBackOfficeId
                lblparticipantvalue.Text = lstParticipantCode
                ' The participant combo starts on the trade's current code, so saving without a
                ' change sends the same code back.
                cboCPCode.Text = lstParticipantCode

            Else
                Return loTradeHelper.getField(NUM_0, NUM_1).ToString
            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            ' Display errors are shown here, and the function then still returns "".
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.ccdbiError)
        End Try
        Return ""

    End Function

    ''' <summary>
    ''' Makes no server call. The id string is shown exactly as passed and btnSave_Click later sends
    ''' it as the global id. For example, a count of 3 makes a save ask "You have selected 3
    ''' trades".
    ''' </summary>
    Public Sub EditMultipleTrades(ByVal pstrTradeIds As String, ByVal plngCount As Long)
        lblTrId.Text = pstrTradeIds

        lblInfo.Text = "No. of Trades selected: " & plngCount
        mlngMultipleTradesCount = plngCount
        Panel1.Visible = False
        Panel2.Location = New Point(0, 19)
        MyBase.Size = New Size(570, 130)
    End Sub

    ''' <summary>
    ''' Calls Close of the parent.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' Send Edit Trade message with the trade information for the updating.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim loTradeHelper As RecordHelper
        Dim loArgName(5) As String
        Dim loArgVal(5) As String

        ' Checks whether backoffice id is selected or not
        If ctlBackOfficeTradeMod.SubUserBackOfficeId.Length = 0 Then
            MyMessage.Show("BackOffice ID cannot be blank", gstrMyTitle, Me.Text, CustomDialogIcons.ccdbiError)
            Exit Sub
        End If

        ' Show confirmation message
        If mlngMultipleTradesCount > NUM_1 Then
            If MyMessage.Show("You have selected " & mlngMultipleTradesCount & " trades. Do you want to modify all ?", gstrMyTitle, Me.Text, CustomDialogButtons.ccdbbYesNo, CustomDialogIcons.ccdbiQuestion) = CustomDialogResults.ccdbrNo Then
                Exit Sub
            End If
        End If

        Try
            loArgName(NUM_0) = SERVLET_PARAM_GLOBAL_ID
            ' lblTrId.Text holds a single id or the multi-trade string from EditMultipleTrades,
            ' and either is sent trimmed.
            loArgVal(NUM_0) = lblTrId.Text.Trim

            loArgName(NUM_1) = TradeBean.f_BackOfficeId
            loArgVal(NUM_1) = ctlBackOfficeTradeMod.MyTextData
            loArgVal(NUM_1) = ctlBackOfficeTradeMod.SubUserBackOfficeId

            loArgName(NUM_2) = TradeBean.f_ParticipantCode
            loArgVal(NUM_2) = cboCPCode.Text.Trim

            Cursor = Cursors.WaitCursor

            ' Only the first three argument slots are filled.
            Dim lstrOutput As String = GetDataFromServer(TradeBean.SERVLET_NAME_EDIT_TRADE, loArgName, loArgVal, False, Nothing, False, "")

            ' Create Record Helper object
            loTradeHelper = New RecordHelper(lstrOutput)

            ' The first reply field is read as a number: above NUM_0 means failure, with the
            ' message in field (0, 1). Text that CInt cannot convert jumps to the catch below,
            ' which leaves the form open.
            If CInt(loTradeHelper.getField(NUM_0, NUM_0)) > NUM_0 Then
                MyMessage.Show(loTradeHelper.getField(NUM_0, NUM_1), gstrMyTitle, Me.Text, CustomDialogIcons.ccdbiError)
            Else
                If objIsOpenFromTrade Then
                    MyMessage.Show("Trades Modified Successfully.", gstrMyTitle, Me.Text, CustomDialogIcons.ccdbiInfo)
                End If
            End If
            ' After either outcome the fields are cleared and the form closes.
            Clear_TextFields()

            MyBase.Close()

            Cursor = Cursors.Default

        Catch ex As Exception
            MyMessage.Show(ex.Message, Me.Text, CStr(0))
        End Try

    End Sub
    ''' <summary>
    ''' Resets the display labels and inputs. lblTrId is not reset here.
    ''' </summary>
    Public Sub Clear_TextFields()
        lblExchvalue.Text = ""
        lblInstNameDisplay.Text = ""
        lblSymbolDisplay.Text = ""
        lblExpiryDateDisplay.Text = ""
        lblStrikePriceDisplay.Text = ""
        lblOptTypeDisplay.Text = ""
        lblTradeTimeDisplay.Text = ""
        lblPriceDisplay.Text = ""
        lblQtyDisplay.Text = ""
        lblTradeNoDisplay.Text = ""
        lblBackOfficeIdValue.Text = ""
        lblparticipantvalue.Text = ""
        txtBackOfficeId.Text = ""
        cboCPCode.Text = ""

    End Sub

    ''' <summary>
    ''' Form Load event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmModifyTrade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo is enabled before the login details are loaded into the back-office selector.
        cboCPCode.Enabled = True
        SetLoginDetailsAndDefaultValues()
    End Sub

    Private Sub SetLoginDetailsAndDefaultValues()
        ' Writes the backing field directly, so unlike the property setter this does not set
        ' BlankAllowInCombo on the control.
        LoginDetails_private = UtilitiesHelper.UtilityLoginDetails.GETInstance

        ctlBackOfficeTradeMod.LoginDetails = LoginDetails_private
    End Sub

    Public Sub SetModifyTradeExchMkt(ByVal strEx As String, ByVal strMkt As String)
        mtstrExch = strEx
        mtstrMkt = strMkt
    End Sub

    ''' <summary>
    ''' Rebinds cboCPCode to the participant codes that match the stored exchange and market and the
    ''' selected back office. The list starts with a blank row and the first match is preselected.
    ''' For example, matches with captions A and B give the list blank, A, B with A selected.
    ''' </summary>
    Public Sub SetParticipantCode()

        ' The old binding is dropped first, so if IC_GDB is Nothing the combo stays unbound.
        cboCPCode.DataSource = Nothing

        Dim lintExchangeId As Integer = CInt(SysDB.GetExchangeId(mtstrExch))
        Dim lintMarketId As Integer = CInt(SysDB.GetMarketId(mtstrMkt))

        If IC_GDB IsNot Nothing Then

            ' The shared table is refreshed from SysDB.dtInternalCPCodes whenever that table is
            ' present.
            If SysDB.dtInternalCPCodes IsNot Nothing Then
                IC_GDB = SysDB.dtInternalCPCodes
            End If

            If ctlBackOfficeTradeMod.SubUserDetail <> String.Empty And IC_GDB IsNot Nothing Then

                Dim lstrCPCode() As Data.DataRow = IC_GDB.Select("Exchange_Id = " & lintExchangeId & " AND Market_ID = " & lintMarketId & " AND BackOfficeId = " & ctlBackOfficeTradeMod.SubUserBackOfficeId & " ")
                Dim strBackOfficeID As String = String.Empty
                Dim lstCPCode() As Data.DataRow = IC_GDB.Select("Exchange_Id = " & lintExchangeId & " AND Market_ID = " & lintMarketId & " AND BackOfficeId = " & ctlBackOfficeTradeMod.SubUserBackOfficeId & " ")

                ' dtCPC holds the matching rows only and is used to find the caption to preselect.
                Dim dtCPC As Data.DataTable = IC_GDB.Clone
                For Each lrow As Data.DataRow In lstCPCode
                    dtCPC.ImportRow(lrow)
                Next
                Dim dtCPC_New As Data.DataTable = IC_GDB.Clone
                ' Adding an empty string fills the first column of a new row, which becomes the
                ' blank first entry of the list.
                dtCPC_New.Rows.Add(String.Empty)

                For Each dr As Data.DataRow In lstrCPCode
                    dtCPC_New.ImportRow(dr)
                Next


                cboCPCode.DataSource = Nothing
                ' Caption serves as both display and value, so SelectedValue below is matched by
                ' caption text.
                cboCPCode.DataSource = New BindingSource(dtCPC_New, Nothing)
                cboCPCode.DisplayMember = SysDB.DB_CAPTION
                cboCPCode.ValueMember = SysDB.DB_CAPTION
                If dtCPC.Rows.Count > 0 Then
                    strBackOfficeID = CStr(dtCPC.Rows(0).Item(SysDB.DB_CAPTION))
                End If
                ' When no row matches, no value is set and the combo stays wherever the new
                ' binding left it.
                If strBackOfficeID <> String.Empty Then
                    cboCPCode.SelectedValue = strBackOfficeID
                End If
            ElseIf ctlBackOfficeTradeMod.SubUserDetail <> String.Empty Then
                cboCPCode.DataSource = IC_GDB
                If IC_GDB IsNot Nothing Then
                    cboCPCode.DisplayMember = IC_GDB.Columns(SysDB.DB_CAPTION).ToString
                    cboCPCode.ValueMember = IC_GDB.Columns(SysDB.DB_ID).ToString
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Every change of back office refilters the participant codes for the new id.
    ''' </summary>
    Private Sub ctlBackOfficeTradeMod_cboBackofficeSelectedIndexChanged() Handles ctlBackOfficeTradeMod.cboBackofficeSelectedIndexChanged
        SetParticipantCode()
    End Sub

#End Region

End Class

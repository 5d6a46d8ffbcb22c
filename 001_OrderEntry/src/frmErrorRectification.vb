Imports Constants

''' <summary>
''' Holds the tick size, board lot and symbol of the series found at load. A zero tick size or board
''' lot turns off arrow-key stepping for that field.
''' </summary>
Public Class frmErrorRectification
    Dim TktSize As Double
    Dim BrdLotSize As Double
    Dim CurrentSeriesCode As String

#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call SetControlsValue()
    End Sub
#End Region

#Region "Initialize Controls"
    ''' <summary>
    ''' Set default values for various controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlsValue()
        ' Login details are set before the combos are filled. Filling a combo selects OWN and
        ' fires its handler, which writes into these controls.
        Me.ctlBuyClientBackOffice.LoginDetails = objPlus.LoginDetails
        Me.ctlSellClientBackOffice.LoginDetails = objPlus.LoginDetails
        AddClientTypes(Me.cboBuyClientType)
        AddClientTypes(Me.cboSellClientType)
        Me.txtPrice.Text = General.STRING_EMPTY
        Me.txtQuantity.Text = General.STRING_EMPTY
    End Sub

#End Region

#Region "Procedures"
    ''' <summary>
    ''' Add Client Types to combo box clsControl
    ''' </summary>
    ''' <param name="clsControl">combo box clsControl where the values to be added</param>
    ''' <remarks></remarks>
    Private Shared Sub AddClientTypes(ByRef clsControl As GUI.cmpCombobox)
        ' Index 0 is always OWN, so each new combo starts on OWN and raises SelectedIndexChanged.
        clsControl.Items.Clear()
        clsControl.Items.Add(General.OWN)
        clsControl.Items.Add(General.CLIENT)
        clsControl.SelectedIndex = 0

    End Sub
#End Region

#Region "Buttons Click Events"
    ''' <summary>
    ''' Shows the details of the selected series when the form loads
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub frmErrorRectification_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Stays Nothing unless the selected series is on EX_NMCE_VALUE and the lookup returns a
        ' script.
        Dim objExchangeSegment As Utilities.ContractBase = Nothing

        ' The commodity name shows until a found script replaces it with its symbol.
        Me.txtSeriesCode.Text = strCommodityName
        ' Reset first, so a failed lookup leaves both steppers turned off and no symbol to match.
        TktSize = 0
        BrdLotSize = 0
        Me.CurrentSeriesCode = General.STRING_EMPTY
        If Not objSelectedSeries Is Nothing Then
            If objPRISM.GetExchangeId(objSelectedSeries) = General.EX_NMCE_VALUE Then
                objExchangeSegment = objPlus.ScriptDetails.GetScript(System.Int32.Parse(objPlus.EMS.GetExchangeId(objSelectedSeries)), currentExchangeSegmentName, System.Int32.Parse(General.MKT_COMMODITIES_VALUE))
            End If
        End If
        If Not objExchangeSegment Is Nothing Then
            Me.txtSeriesCode.Text = objExchangeSegment.Symbol
            Me.CurrentSeriesCode = objExchangeSegment.Symbol
            TktSize = objExchangeSegment.TickSize
            BrdLotSize = objExchangeSegment.BoardLotQuantity
        Else
            CommonDialog.MyMessage.Show(General.MSG_SERIESCODE_INVALID, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
        End If
        Me.txtQuantity.Focus()
    End Sub

    ''' <summary>
    ''' Submit the details
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub btn_submit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSubmit.Click
        ' Only slots 0 to 6 are filled, with price at 1 before volume at 2, unlike the screen
        ' order. The header array is passed as it stands.
        Dim objHeaders(10), objFields(10) As String
        Dim strResponse As String = General.STRING_EMPTY

        Try
            'Validation
            If Not ValidateDetails() Then
                Exit Sub
            End If

            objFields(0) = Me.txtSeriesCode.Text.Trim
            objFields(1) = Me.txtPrice.Text.Trim
            objFields(2) = Me.txtQuantity.Text.Trim
            objFields(3) = Me.cboBuyClientType.Text.Trim
            objFields(4) = Me.ctlBuyClientBackOffice.SubUserBackOfficeId
            objFields(5) = Me.cboSellClientType.Text.Trim
            objFields(6) = Me.ctlSellClientBackOffice.SubUserBackOfficeId

            strResponse = UpdateHTTP(General.STRING_EMPTY, objHeaders, objFields, False, Nothing, False, General.STRING_EMPTY)

        Catch objException As Exception
            CommonDialog.MyMessage.Show(objException.Message, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.ERRORICON)
            Exit Sub
        End Try

        Dim objRecordHelper As New RecordSplitter.RecordHelper(strResponse)
        ' Field 0 of the first record is read as a number. Any nonzero value shows field 1 as an
        ' error, and zero shows it as information.
        If CDbl(objRecordHelper.getField(0, 0)) <> 0 Then
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1).ToString(), strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.ERRORICON)
        Else
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1).ToString(), strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Validate Details
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function ValidateDetails() As Boolean
        ' Checks run in a fixed order. Only the first empty entry gets a message and focus. Only
        ' emptiness is checked, not whether price or volume is numeric.
        If Me.txtSeriesCode.Text.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_ENTER_SERIESCODE, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.txtSeriesCode.Focus()
            Return False
        ElseIf Me.txtPrice.Text.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_ENTER_PRICE, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.txtPrice.Focus()
            Return False
        ElseIf Me.txtQuantity.Text.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_ENTER_VOLUME, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.txtQuantity.Focus()
            Return False
        ElseIf Me.cboBuyClientType.Text.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_ERRORRECTIFICATION_BUY_CLIENTTYPE, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.cboBuyClientType.Focus()
            Return False
        ElseIf Me.ctlBuyClientBackOffice.SubUserBackOfficeId.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_INVALID_BACKOFFICEID, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.ctlBuyClientBackOffice.Focus()
            Return False
        ElseIf Me.cboSellClientType.Text.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_ERRORRECTIFICATION_SELL_CLIENTTYPE, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.cboSellClientType.Focus()
            Return False
        ElseIf Me.ctlSellClientBackOffice.SubUserBackOfficeId.Trim = General.STRING_EMPTY Then
            CommonDialog.MyMessage.Show(General.MSG_INVALID_BACKOFFICEID, strApplicationName, Me.MyText, CommonDialog.CustomDialogIcons.INFORMATIONICON)
            Me.ctlSellClientBackOffice.Focus()
            Return False
        End If

        Return True
    End Function

#Region "Textbox Key Up Events"
    ''' <summary>
    ''' Triggers on key pressing for price and if key pressed is down or up arrow then decreases or increases the price by the tick size
    ''' </summary>
    ''' <param name="eventSender">Handler on key down event for price textbox</param>
    ''' <param name="eventArgs">Holds information about the textbox that raised key down event</param>
    ''' <remarks></remarks>
    Private Sub txtPrice_keyup(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        Try
            If TktSize = 0 Then
                'Ticksize is not set for this series, so don't decrease the price.
                Exit Sub
            End If

            ''Enter ticksize only for valid seriescode
            Dim tickSizeValue As Double = 0
            ' The tick applies only while the series box still holds the looked-up symbol,
            ' ignoring case. Once the user edits it, tickSizeValue stays 0 and both arrows do
            ' nothing.
            If Me.CurrentSeriesCode.ToUpper = Me.txtSeriesCode.Text.Trim.ToUpper Then
                ' The stored tick size is scaled down by 100, so a tick size of 5 steps the price
                ' by 0.05.
                tickSizeValue = System.Double.Parse(TktSize.ToString()) / 100
            End If

            If tickSizeValue > 0 AndAlso eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                ' Down never steps below one tick. A price equal to one tick stays put, and a step
                ' that goes below zero clears the box. With a step of 1, 2.5 becomes 1.5, then
                ' 0.5, then blank. An empty or non-numeric price throws here, the exception is
                ' swallowed, and the key does nothing.
                If Not (System.Convert.ToDouble(Me.txtPrice.Text) = tickSizeValue) Then
                    Me.txtPrice.Text = System.Convert.ToDouble(Me.txtPrice.Text) - tickSizeValue
                End If

                If System.Convert.ToDouble(Me.txtPrice.Text) < 0 Then
                    Me.txtPrice.Text = General.STRING_EMPTY
                End If
            ElseIf tickSizeValue > 0 AndAlso eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                Me.txtPrice.Text = System.Convert.ToDouble(Me.txtPrice.Text) + tickSizeValue
            End If
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Triggers on key pressing for volume and if key pressed is down or up arrow then decreases or increases the volume by the board lot size
    ''' </summary>
    ''' <param name="eventSender">Handler on key down event for volume textbox</param>
    ''' <param name="eventArgs">Holds information about the textbox that raised key down event</param>
    ''' <remarks></remarks>
    Private Sub txtQuantity_keyup(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown
        Try
            ' Stepping needs the board lot from the lookup at load.
            If (BrdLotSize = 0) Then    'Board Lot is not set for this series, so don't increment the vol
                Exit Sub
            End If

            Dim intBoardLot As Long = 0
            ' The lot is 0 once the series text no longer matches, so both arrows then leave the
            ' volume unchanged.
            If Me.CurrentSeriesCode.Trim.ToUpper = Me.txtSeriesCode.Text.Trim.ToUpper Then
                intBoardLot = BrdLotSize
            End If

            If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                ' On empty or non-numeric text, the exception is swallowed and nothing changes.
                If Not (System.Convert.ToInt64(Me.txtQuantity.Text.Trim) = intBoardLot) Then
                    Me.txtQuantity.Text = System.Convert.ToInt64(Me.txtQuantity.Text.Trim) - intBoardLot
                End If

                ' A negative result is reset to one lot. With a lot of 50, Down takes 120 to 70,
                ' then 20, then 50.
                If System.Convert.ToInt64(Me.txtQuantity.Text) < 0 Then
                    Me.txtQuantity.Text = intBoardLot
                End If
            ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                Me.txtQuantity.Text = System.Convert.ToInt64(Me.txtQuantity.Text.Trim) + intBoardLot
            End If
        Catch objException As Exception
        End Try
    End Sub
#End Region

#Region "Combobox Selected Index Change Events"
    ''' <summary>
    ''' Triggers when selected value is changed in buy client type combo box and sets the back office id value
    ''' </summary>
    ''' <param name="eventSender">Handler on selected value change event for buy client type combobox</param>
    ''' <param name="eventArgs">Holds information about the combobox that raised selected value change event</param>
    ''' <remarks></remarks>
    Private Sub buyclient_type_selectedindexchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBuyClientType.SelectedIndexChanged
        ' OWN fills in the logged-in user's back-office id. CLIENT enables the control and resets
        ' it for the user to enter an account.
        If Me.cboBuyClientType.Text.Trim.ToUpper = General.OWN.ToUpper Then
            Me.ctlBuyClientBackOffice.SetTxtBackOfficeId = strBackOfficeId
        Else
            Me.ctlBuyClientBackOffice.Enabled = True
            Me.ctlBuyClientBackOffice.ResetControlDisplay = True
        End If
    End Sub

    ''' <summary>
    ''' Triggers when selected value is changed in sell client type combo box and sets the back office id value
    ''' </summary>
    ''' <param name="eventSender">Handler on selected value change event for sell client type combobox</param>
    ''' <param name="eventArgs">Holds information about the combobox that raised selected value change event</param>
    ''' <remarks></remarks>
    Private Sub sellclient_type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSellClientType.SelectedIndexChanged
        If Me.cboSellClientType.Text.Trim.ToUpper = General.OWN.ToUpper Then
            Me.ctlSellClientBackOffice.SetTxtBackOfficeId = strBackOfficeId
        Else
            Me.ctlSellClientBackOffice.Enabled = True
            Me.ctlSellClientBackOffice.ResetControlDisplay = True
        End If
    End Sub
#End Region

End Class

' Sets up the multileg order entry form when it loads, and rebuilds its participant code list
' whenever the back office identity changes. On load, the form wires its HTTP response handler,
' passes the login details into the back office control, locks the exchange, restyles the leg
' header and then runs its client and participant setup routines. The back office change handler
' filters the shared code table in AppCommon.Globals by exchange, market and back office. It binds
' the result to the CP code combo and preselects a default code when one exists.
Imports GUI
Imports HTTPRequestHelper
Imports Constants
Imports LoginBackOfficeIdControl

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents btnAction1 As GUI.cmpButton
    ''' <summary>
    ''' Filled on load and then disabled, so the exchange cannot be changed from this form.
    ''' </summary>
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents pnlOrderDetails As GUI.cmpPanel
    Friend WithEvents lblCaption1 As GUI.cmpLabel
    ''' <summary>
    ''' Rebuilt by ShowHideClient so that it holds a single General.CLIENT entry.
    ''' </summary>
    Friend WithEvents cmbClient As GUI.cmpCombobox
    Friend WithEvents lblClient As GUI.cmpLabel
    Friend WithEvents cmbOption As GUI.cmpCombobox
    Friend WithEvents lblOption As GUI.cmpLabel
    ''' <summary>
    ''' Receives the login details on load, and its BackOfficeIdChanged event drives the CP code
    ''' refresh handled below.
    ''' </summary>
    Friend WithEvents BackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnAction2 As GUI.cmpButton
    Public WithEvents pnlBase As GUI.cmpPanel
    ''' <summary>
    ''' Every child control of this panel is given a bold 8-point font on load.
    ''' </summary>
    Friend WithEvents pnlLegHeader As GUI.cmpPanel
    Friend WithEvents lblHeader1 As GUI.cmpLabel
    Friend WithEvents lblHeader2 As GUI.cmpLabel
    Friend WithEvents lblHeader3 As GUI.cmpLabel
    Friend WithEvents lblHeader4 As GUI.cmpLabel
    Friend WithEvents lblHeader5 As GUI.cmpLabel
    Friend WithEvents lblHeader6 As GUI.cmpLabel
    Friend WithEvents lblHeader7 As GUI.cmpLabel
    Friend WithEvents lblHeader8 As GUI.cmpLabel
    Friend WithEvents lblHeader9 As GUI.cmpLabel
    Friend WithEvents lblHeader10 As GUI.cmpLabel
    Friend WithEvents lblHeader11 As GUI.cmpLabel
    Friend WithEvents chkOption1 As GUI.cmpCheckbox
    Friend WithEvents btnAction3 As GUI.cmpButton
    Friend WithEvents chkOption2 As GUI.cmpCheckbox
    Friend WithEvents chkOption3 As GUI.cmpCheckbox
    Friend WithEvents chkOption4 As GUI.cmpCheckbox
    Friend WithEvents lblCaption2 As GUI.cmpLabel
    Friend WithEvents cmbSelection1 As GUI.cmpCombobox
    Friend WithEvents lblCaption3 As GUI.cmpLabel
    Friend WithEvents cmbSelection2 As GUI.cmpCombobox
    Friend WithEvents lblCaption4 As GUI.cmpLabel
    ''' <summary>
    ''' Rebound to a filtered copy of the code table whenever the back office identity changes.
    ''' </summary>
    Friend WithEvents cmbCPCode As GUI.cmpCombobox
    Friend WithEvents btnAction4 As GUI.cmpButton

    Private Sub frmMultilegOrderEntry_Load(sender As Object, e As EventArgs)
        ' Set first so that HTTPResponseReturned is in place before any of the setup calls below
        ' run.
        OrderBookResponseHandler = New HTTPHelper.ResponseReturned(AddressOf HTTPResponseReturned)
        Me.BackOfficeId.LoginDetails = AppCommon.Globals.LoginInfo.LoginDetails
        AppCommon.Globals.objUtility.FillExchangeCombo(Me.cmbExchange, False)
        ' ZALVITRO is preselected and the combo is locked, so MCX and NCDEX removed here can never be
        ' chosen.
        Me.cmbExchange.Text = General.EX_ZALVITRO
        Me.cmbExchange.Items.Remove(General.EX_MCX)
        Me.cmbExchange.Items.Remove(General.EX_NCDEX)
        Me.cmbExchange.Enabled = False

        ' A new Font is created for each header control, using the family name of the panel's own
        ' font.
        For Cnt As Integer = 0 To Me.pnlLegHeader.Controls.Count - 1
            Me.pnlLegHeader.Controls(Cnt).Font = New System.Drawing.Font(Me.pnlLegHeader.Font.FontFamily.Name, 8.0F, FontStyle.Bold)
        Next

        ShowHideClient()
        EnableDisableSubuserSettings()
        FillAlgoParticipantCodes()
        FillParticipantCombo()
        ' Any exception from the shared font helper is caught and dropped, so the load still
        ' finishes.
        Try
            AppCommon.Globals.ApplyFontSize(Me, 8D)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every branch clears the combo and adds General.CLIENT as its only item. Only the branch
    ''' where PRO_CLIENT_INDICATOR and _retainClient are both true leaves the text unset.
    ''' </summary>
    Private Sub ShowHideClient()
        If PRO_CLIENT_INDICATOR Then
            If _retainClient Then
                Me.cmbClient.Items.Clear()
                Me.cmbClient.Items.Add(General.CLIENT)
            Else
                Me.cmbClient.Items.Clear()
                Me.cmbClient.Items.Add(General.CLIENT)
                Me.cmbClient.Text = General.CLIENT
            End If
        Else
            If _retainClient Then
                Me.cmbClient.Items.Clear()
                Me.cmbClient.Items.Add(General.CLIENT)
                Me.cmbClient.Text = General.CLIENT
            Else
                Me.cmbClient.Items.Clear()
                Me.cmbClient.Items.Add(General.CLIENT)
                Me.cmbClient.Text = General.CLIENT
            End If
        End If

        ' Covers that branch: with nothing selected but an item present, the text is set to
        ' General.CLIENT, so each path ends up showing the same entry.
        If Me.cmbClient.SelectedIndex = -1 Then
            If Me.cmbClient.Items.Count > 0 Then
                Me.cmbClient.Text = General.CLIENT
            End If
        End If

    End Sub
    ''' <summary>
    ''' Saves the sub user detail for later reuse when RETAIN_CLIENT is on, then refreshes the CP
    ''' code combo from the shared code table.
    ''' </summary>
    Private Sub BackOfficeId_BackOfficeIdChanged() Handles BackOfficeId.BackOfficeIdChanged
        If RETAIN_CLIENT Then
            ' Blank or whitespace details are skipped, so the stored previous back office ID keeps
            ' its last real value.
            If Not String.IsNullOrWhiteSpace(Me.BackOfficeId.SubUserDetail) Then

                BACKOFFICE_ID_OF_PREVIOUS_ORDER = Me.BackOfficeId.SubUserDetail
            End If
        End If
        If AppCommon.Globals.dtCPCodes IsNot Nothing Then
            ' When the internal code table is present, it replaces the shared global one, so every
            ' later reader of dtCPCodes sees that data.
            If AppCommon.Globals.objUtility.dtInternalCPCodes IsNot Nothing Then

                AppCommon.Globals.dtCPCodes = AppCommon.Globals.objUtility.dtInternalCPCodes
            End If


            ' The CP code choice is only enabled when the trading exchange is not ZALVITRO.
            If _selectedTradingExchange <> General.EX_ZALVITRO_VALUE Then
                Me.cmbCPCode.Enabled = True
            Else
                Me.cmbCPCode.Enabled = False
            End If

            If AppCommon.Globals.dtCPCodes IsNot Nothing Then

                ' Maps the form's market ID to the value used in the code table. For example, 200
                ' becomes MKT_DERIVATIVE_VALUE, 400 becomes MKT_CURRENCY_VALUE, and 100 passes
                ' through unchanged. The starting value of 1 is always replaced.
                Dim tmpMarketID As Long = 1
                If MarketID = 200 Then
                    tmpMarketID = CLng(General.MKT_DERIVATIVE_VALUE)
                ElseIf MarketID = 400 Then
                    tmpMarketID = CLng(General.MKT_CURRENCY_VALUE)
                Else
                    tmpMarketID = MarketID
                End If
                ' Both Select filters share the exchange ID, market and back office ID. This one
                ' picks the codes listed for the back office, and the next one picks its default
                ' code.
                Dim _rowsBackOfficeCpCode() As DataRow = AppCommon.Globals.dtCPCodes.Select(StringData.TextValues.CpCodeFilterExchange() & AppCommon.Globals.SelectedExchange.ExchangeID & StringData.TextValues.CpCodeFilterMarket() & tmpMarketID & StringData.TextValues.CpCodeFilterBackOffice() & Me.BackOfficeId.SubUserBackOfficeId & StringData.TextValues.FilterClose())
                Dim strSelectedCpCode As String = StringData.TextValues.DefaultItem()
                Dim _rowsTmpDefaultCpCode() As DataRow = AppCommon.Globals.dtCPCodes.Select(StringData.TextValues.CpCodeFilterExchange() & AppCommon.Globals.SelectedExchange.ExchangeID & StringData.TextValues.CpCodeFilterMarket() & tmpMarketID & StringData.TextValues.CpCodeFilterDefaultBackOffice() & Me.BackOfficeId.SubUserBackOfficeId & StringData.TextValues.FilterClose())
                ' Clone copies only the schema, so the default rows and the list rows are gathered
                ' into separate empty tables and dtCPCodes itself is left untouched.
                Dim tempDt As DataTable = AppCommon.Globals.dtCPCodes.Clone
                Dim _defaulttempDt As DataTable
                For Each dr As DataRow In _rowsTmpDefaultCpCode
                    tempDt.ImportRow(dr)
                Next
                _defaulttempDt = AppCommon.Globals.dtCPCodes.Clone
                ' The DefaultItem placeholder row is added first, so it sits at the top of the
                ' list ahead of the back office codes.
                _defaulttempDt.Rows.Add(StringData.TextValues.DefaultItem())
                For Each _dr As DataRow In _rowsBackOfficeCpCode
                    _defaulttempDt.ImportRow(_dr)
                Next

                ' Clearing DataSource detaches the previous table before the new BindingSource is
                ' attached.
                Me.cmbCPCode.DataSource = Nothing
                Me.cmbCPCode.DataSource = New BindingSource(_defaulttempDt, Nothing)
                Me.cmbCPCode.DisplayMember = StringData.TextValues.CpCodeColumn()
                Me.cmbCPCode.ValueMember = StringData.TextValues.CpCodeColumn()
                ' When several default rows match, only the first one's code is used. When none
                ' match, strSelectedCpCode stays DefaultItem and SelectedValue is left as the
                ' binding set it.
                If tempDt.Rows.Count > 0 Then
                    strSelectedCpCode = CStr(tempDt.Rows(0)(StringData.TextValues.CpCodeColumn()))
                End If
                If strSelectedCpCode <> StringData.TextValues.DefaultItem() Then
                    Me.cmbCPCode.SelectedValue = strSelectedCpCode
                End If

            Else
                If Me.BackOfficeId.SubUserDetail <> StringData.TextValues.DefaultItem() Then
                    Me.cmbCPCode.DataSource = AppCommon.Globals.dtCPCodes
                    Me.cmbCPCode.DisplayMember = AppCommon.Globals.dtCPCodes.Columns(StringData.TextValues.CpCodeColumn()).ToString
                    Me.cmbCPCode.ValueMember = AppCommon.Globals.dtCPCodes.Columns(StringData.TextValues.CpCodeColumn()).ToString
                End If
            End If
        End If
    End Sub

End Class

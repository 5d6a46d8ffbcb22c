' A Windows Forms dialog that adds or edits one broker record. On load it either asks a pre-edit
' servlet for the broker whose id was set, or builds an empty record from the form's own controls.
' On save it validates the required fields, copies control values into that record and sends the
' column-name and data rows to the add or edit servlet. It then reads the bar-separated reply to
' decide success. Id and GetFrmListBroker must be set before the form loads; on closing, the
' owning list form is refreshed and shown.
Imports GUI
Imports RecordSplitter
Imports CommonDialog
Imports Utilities.UtilityKeyEvents

Public Class frmBroker
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Compared with Constants.General.ADD_MODE in load and save; any other value means edit mode
    ''' and is sent as the broker id.
    ''' </summary>
    Private _Id As Integer
    ''' <summary>
    ''' The single record shared by FormPopulation, SetRecord and btnSave_Click: a column-name row
    ''' plus one data row.
    ''' </summary>
    Private myRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' May be Nothing; the Closing handler checks before using it.
    ''' </summary>
    Private mainFrm As frmListBrokers

    Public Sub New()
        InitializeComponent()
        WPFInit()
    End Sub

#Region "Initialize Objects"
    ''' <summary>
    ''' Both combos get fixed defaults and are disabled, so the exchange and market are not
    ''' user-editable here.
    ''' </summary>
    Private Sub WPFInit()

        Dim exchangeString(2) As String
        Dim marketString(2) As String

        exchangeString = New String(2) {Constants.General.NSE, Constants.General.ZALVITRO, Constants.General.None}
        marketString = New String(2) {Constants.General.Futures, Constants.General.Options, Constants.General.Equities}

        cmbBREXID.Items.AddRange(exchangeString)
        cmbBRMarket.Items.AddRange(marketString)

        MapSpecialKeyPressEvent(Me.Controls)
        cmbBREXID.Text = Constants.General.None
        cmbBRMarket.Text = Constants.General.Equities

        cmbBREXID.Enabled = False
        cmbBRMarket.Enabled = False
    End Sub
#End Region

#Region " Set and Get Properties "
    WriteOnly Property Id() As Integer
        Set(ByVal Value As Integer)
            _Id = Value
        End Set
    End Property

    WriteOnly Property GetFrmListBroker() As frmListBrokers
        Set(ByVal Value As frmListBrokers)
            mainFrm = Value
        End Set
    End Property

#End Region

#Region " Function for Creating Empty Record "
    ''' <summary>
    ''' Builds a header row and an empty data row from the form's controls. Each column name is the
    ''' control name minus its three-character prefix, so txtBRNAME becomes BRNAME. With two
    ''' qualifying controls the result is DELIMETER_TAB, then each name followed by DELIMETER_TAB,
    ''' then DELIMETER_BAR, then one DELIMETER_TAB per control.
    ''' </summary>
    Private Function CreateRecord() As String
        Dim sColNames As String
        Dim sColValues As String

        sColNames = ""
        sColValues = ""

        For Each ctl As Control In Me.Controls
            ' Matches on the full type-name string against constants, and walks only the form's
            ' direct children, not controls nested inside group boxes.
            If (ctl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Or ctl.GetType().ToString() = Constants.General.TYPE_DATE_TIME_PICKER Or ctl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX Or ctl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX) Then
                sColNames &= ctl.Name.ToString().Substring(3) & Constants.General.DELIMETER_TAB
                sColValues &= Constants.General.DELIMETER_TAB
            End If
        Next
        Return Constants.General.DELIMETER_TAB & sColNames & Constants.General.DELIMETER_BAR & sColValues
    End Function
#End Region

#Region " Function for populate form "
    Private Sub FormPopulation()
        Dim ctrl As Control

        For Each ctrl In Me.Controls
            If (ctrl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX) Then
                ' Looks up the field whose name is the control name minus its prefix, matching the
                ' naming used by CreateRecord.
                ctrl.Text = myRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, ctrl.Name.Substring(3))
            End If

            ' Runs on every loop pass, so the market combo always ends at Equities whatever the
            ' record holds.
            cmbBRMarket.Text = Constants.General.Equities

            If (ctrl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX) Then
                If (ctrl.Name.ToString() = "cmbBREXID") Then
                    ' Only the exchange combo is filled from the record; EmsUtility.SetExchangeId
                    ' maps the stored id onto the combo.
                    OBTradingUi.WpfMain.EmsUtility.SetExchangeId(cmbBREXID, myRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, ctrl.Name.Substring(3)))
                End If
            End If
        Next
    End Sub
#End Region

#Region " Function to Set the Record "
    ''' <summary>
    ''' The reverse of FormPopulation. Trimmed text box values go in as they are, while both combos
    ''' are converted to ids through EmsUtility before being stored in the data row.
    ''' </summary>
    Private Sub SetRecord()
        Dim ctrl As Control

        For Each ctrl In Me.Controls
            If (ctrl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX) Then
                myRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, ctrl.Name.ToString().Substring(3), ctrl.Text.Trim())
            End If

            If (ctrl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX) Then
                If (ctrl.Name.ToString() = "cmbBRMarket") Then
                    myRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, ctrl.Name.ToString().Substring(3), OBTradingUi.WpfMain.EmsUtility.GetMarketId(cmbBRMarket))
                End If

                If (ctrl.Name.ToString() = "cmbBREXID") Then
                    myRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, ctrl.Name.ToString().Substring(3), OBTradingUi.WpfMain.EmsUtility.GetExchangeId(cmbBREXID))
                End If
            End If
        Next

    End Sub
#End Region

#Region " Function for validating text boxes "
    ''' <summary>
    ''' Checks fields in a fixed order and returns the message for the first one that fails. It
    ''' returns EmptyData when all pass, which the save handler treats as valid.
    ''' </summary>
    Private Function ValidateInput() As String
        If (txtBRNAME.Text.Trim() = Constants.General.EmptyData) Then
            Return Constants.BrokerMessage.CHK_BROKER_NAME
        ElseIf (txtBRBrokerId.Text.Trim() = Constants.General.EmptyData) Then
            Return Constants.BrokerMessage.CHK_BROKER_ID
        ElseIf (txtBRBranchId.Text.Trim() = Constants.General.EmptyData) Then
            Return Constants.BrokerMessage.CHK_BRANCH_ID
        ElseIf (txtBRTraderId.Text.Trim() = Constants.General.EmptyData) Then
            Return Constants.BrokerMessage.CHK_TRADER_ID
        ElseIf (cmbBREXID.SelectedIndex = -1) Then
            Return Constants.BrokerMessage.CHK_EX_ID
        ElseIf (cmbBRMarket.SelectedIndex = -1) Then
            Return Constants.BrokerMessage.CHK_BROKER_DEF_MARKET
        End If
        Return Constants.General.EmptyData
    End Function
#End Region

#Region " Form Load Event "
    Private Sub FrmBroker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim arrCol(2) As String
        Dim arrVal(2) As String
        Dim sRet As String = Constants.General.EmptyData
        Dim market As String = Constants.General.EmptyData

        ' Edit mode: the id is the only column sent to the pre-edit servlet.
        If (Not _Id = Constants.General.ADD_MODE) Then
            arrCol(0) = Constants.BrokerBean.f_Id
            arrVal(0) = CStr(_Id)

            Try
                sRet = OBTradingUi.WpfMain.SendServletMessageAndGetReply(Constants.Brokers.SERVLET_NAME_PREEDIT_BROKERS, arrCol, arrVal, False, Nothing, False, Constants.General.EmptyData)
            Catch ex As Exception
                ' After a failed call, sRet keeps its EmptyData initial value and the record
                ' helper below is built from that.
                MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.icn_Critical_)
            End Try

            myRecordHelper = New RecordSplitter.RecordHelper(sRet)
            FormPopulation()
            market = myRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.BrokerBean.f_Market)
        Else
            ' Add mode gets an empty record so SetRecord has named fields to write into.
            myRecordHelper = New RecordSplitter.RecordHelper(CreateRecord())
        End If
    End Sub
#End Region

#Region " Save Broker Button Click Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim sfarURecords() As String
        Dim stringToParse As String
        Dim columnNames() As String
        Dim columnValues() As String

        Try
            Dim sChk As String = ValidateInput()

            If (Not sChk = Constants.General.EmptyData) Then

                MyMessage.Show(sChk, gstrMyTitle, Text, CustomDialogIcons.icn_Information_)
                Exit Sub

            End If

            ' Must run after validation and before the rows are read, so the rows carry the
            ' current control values.
            SetRecord()

            columnNames = myRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
            columnValues = myRecordHelper.getRecord(Constants.General.ROW_DATA_START)

        Catch ex As Exception
            OBTradingUi.WpfMain.ShowException(Text, Constants.General.ERROR_OCCURED, ex)
            Exit Sub
        End Try


        Me.Cursor = Cursors.Default

        ' ReDim Preserve with upper bound Length + 2 adds three empty slots; for example, 5
        ' elements become 8, with the last three set to Nothing.
        ReDim Preserve columnNames(columnNames.Length + 2)
        ReDim Preserve columnValues(columnValues.Length + 2)

        Try
            If (Me._Id = Constants.General.ADD_MODE) Then
                stringToParse = OBTradingUi.WpfMain.SendServletMessageAndGetReply(Constants.Brokers.SERVLET_NAME_ADD_BROKERS, columnNames, columnValues, False, Nothing, False, Constants.General.EmptyData)
            Else
                stringToParse = OBTradingUi.WpfMain.SendServletMessageAndGetReply(Constants.Brokers.SERVLET_NAME_EDIT_BROKERS, columnNames, columnValues, False, Nothing, False, Constants.General.EmptyData)
            End If

            ' A reply whose first part equals SUCCESS_FLAG means success; otherwise the second
            ' part is shown as the error text. A reply with no bar makes index 1 throw, and the
            ' Catch below reports it.
            sfarURecords = stringToParse.Split("|"c)

            If (Not sfarURecords(0) = Constants.General.SUCCESS_FLAG) Then

                MyMessage.Show(sfarURecords(1).ToString(), gstrMyTitle, Text, CustomDialogIcons.icn_Critical_)
                Exit Sub

            End If

            If (Me._Id = Constants.General.ADD_MODE) Then
                MyMessage.Show(Constants.BrokerMessage.ADD_SUCCESS, gstrMyTitle, Text, CustomDialogIcons.icn_Information_)
            Else
                MyMessage.Show(Constants.BrokerMessage.EDIT_SUCCESS, gstrMyTitle, Text, CustomDialogIcons.icn_Information_)
            End If

            ' Closing raises FrmBroker_Closing, which refreshes the list form.
            Close()
        Catch ex As Exception
            OBTradingUi.WpfMain.ShowException(Text, Constants.General.ERROR_OCCURED, ex)
        End Try

        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region " Form Closing. Broker List Grid will Refresh "
    ''' <summary>
    ''' Runs on every close, whether or not anything was saved, so the list form is always refreshed
    ''' and brought back.
    ''' </summary>
    Private Sub FrmBroker_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If (Not mainFrm Is Nothing) Then
            mainFrm.RefreshMe()
            mainFrm.Show()
        End If
    End Sub
#End Region

End Class

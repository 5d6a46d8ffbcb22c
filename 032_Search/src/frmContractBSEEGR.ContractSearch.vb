' Loads one contract's master record from the server by token and shows its fields in this form's
' controls. ShowContracts is the entry point: it stores the token in mlngCMToken and calls
' mLoadContracts. That call fetches a reply line, rejects error replies and keeps the parsed
' result in moDSHelper, which Common.LoadControlValues then reads. The Load handler must run
' first, because it assigns the helper singletons that every fetch uses. The file also holds a
' ListViewItem subclass for security rows and a column-click handler that toggles sort direction.
Option Strict On
Imports InheritedList
Imports Constants.General
Imports Utilities
Imports DataForStocks
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmContractBSEEGR
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parsed server reply, replaced only when mLoadContracts succeeds and read by ShowContracts
    ''' right after.
    ''' </summary>
    Private moDSHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Token of the contract on show. It is set by ShowContracts or Id, and mLoadContracts fetches
    ''' nothing unless it is above zero.
    ''' </summary>
    Private mlngCMToken As Long

    'column number which is clicked
    Private mintSortCol As Integer
    ''' <summary>
    ''' These stay Nothing until the Load handler runs. A fetch before then throws inside
    ''' mLoadContracts's Try, which logs the error and returns False.
    ''' </summary>
    Private mobjGetData As GetDataForStocks
    Private mobjUtility As UtilitiesHelper.UtilityScript
    Private mobjEMSUtility As UtilitiesHelper.UtilityEMS

    Private Sub frmContractBSEEGR_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mobjGetData = GetDataForStocks.GetInstance
        mobjUtility = UtilitiesHelper.UtilityScript.GetInstance
        mobjEMSUtility = UtilitiesHelper.UtilityEMS.GetInstance

        Dim strExchange As String = Constants.General.EXCHANGE
        strExchange = mobjEMSUtility.GetExchangeString(EX_ZALVITRO_VALUE)
    End Sub

    ''' <summary>
    ''' Direct access to mlngCMToken with no checks, so a caller can set a zero or negative token
    ''' that mLoadContracts will then refuse.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngCMToken
        End Get
        Set(ByVal value As Long)
            mlngCMToken = value
        End Set
    End Property

    Private Sub mMapAlphabetKeys()
        ' Passes the base form's whole Controls collection so the key mapping is applied to every
        ' child control at once.
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(MyBase.Controls)
    End Sub

    Private Sub mAlternateRows(ByRef pctlLV As System.Windows.Forms.CheckBox, ByVal pstrMode As String)
        ' Both sides are trimmed first, so a mode of " X " matches a constant "X". Any mode other
        ' than the two listed constants unchecks the box.
        If Trim(pstrMode) = Constants.General.ALTERNATE_ROWS_ON OrElse Trim(pstrMode) = Constants.General.ALTERNATE_ROWS_ONLY_DRC_MTA Then
            pctlLV.Checked = True
        Else
            pctlLV.Checked = False
        End If
    End Sub

    Private Sub mShowPreferences()
    End Sub

    Private Function mLoadContracts() As Boolean
        ' An upper bound of 2 gives three slots each, but only index 0 is filled with the token
        ' name and value.
        Dim strFetchParameters(2) As String
        Dim strFetchValues(2) As String
        Dim strLine As String

        ' For a token of zero or less, the method returns False without calling the server or
        ' changing the cursor.
        If mlngCMToken > 0 Then
            Me.Cursor = Cursors.WaitCursor

            strFetchParameters(0) = Constants.NSEScripMaster.MasterToken
            strFetchValues(0) = CStr(mlngCMToken)

            'Loading the data from the Server
            Try
                ' On an exception the cursor is reset, the error is logged and False is returned.
                ' Finally resets the cursor again on every path.
                strLine = mobjGetData.GetDataFromServer(Constants.QueryKeyWords.dsScripMaster, strFetchParameters, strFetchValues, False, Nothing)
            Catch exp As Exception
                Me.Cursor = Cursors.Default
                Logger.WriteLog(Constants.Messages.COULD_NOT_LOAD_CONTRACT_DETAILS & exp.Message)
                Return False
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' The reply's first character flags an error, and the text after it is the message
            ' shown to the user.
            If strLine.Substring(0, 1) = Constants.General.ERR_STRING_CODE Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(strLine.Substring(1), Constants.General.HEADER, Me.Text, CustomDialogIcons.Information)
                Return False
            Else
                'Get the data in the object
                moDSHelper = New RecordSplitter.RecordHelper(strLine)
                Me.Cursor = Cursors.Default
                Return True
            End If
        Else
            Return False
        End If
    End Function

    Private Sub mFillListView(ByRef pobjDS As RecordSplitter.RecordHelper)
        Try
            ' Rows with an index below ROW_DATA_START are not read as data, so the loop runs only
            ' when at least one row lies at or past that index.
            If pobjDS.numberOfRecords() > Constants.General.ROW_DATA_START Then
                Dim strCMToken As String
                Dim strSymbol As String

                Dim intAccount As Integer = pobjDS.numberOfRecords
                Dim objTempSecurity As Utilities.SecurityBase
                For intCounter As Integer = Constants.General.ROW_DATA_START To intAccount - 1
                    ' Fields are read by name, not by position. If CLng fails on a non-numeric id,
                    ' the remaining rows are abandoned and the error is logged.
                    strCMToken = pobjDS.getFieldByName(intCounter, Constants.SecurityBean.f_Id)
                    strSymbol = pobjDS.getFieldByName(intCounter, Constants.SecurityBean.f_Symbol)
                    ' The lookup key is the fixed exchange and market constants together with the
                    ' row's token.
                    objTempSecurity = CType(mobjUtility.GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CLng(strCMToken), CInt(Constants.General.MKT_EGR_VALUE)), Utilities.SecurityBase)
                Next intCounter
            End If
        Catch exp As Exception
            Logger.WriteLog(Constants.Messages.COULD_NOT_LOAD_DATA_INTO_CONTRACTS & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mGetScripMasterDetails(ByVal pstrCMToken As String)
        Dim lnliconItem As SecurityItem
        Try
        Catch exp As Exception
            Logger.WriteLog(Constants.Messages.COULD_NOT_LOAD_SECURITY_DETAILS & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmZALVITROContracts_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' The token is passed as text, and "0" is passed when no token has been set.
        mGetScripMasterDetails(CStr(mlngCMToken))
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        mShowPreferences()
    End Sub

    ''' <summary>
    ''' List row for one security. Its Text is the SCId, and the other display columns are
    ''' sub-items. ISIN and ExchangeId are stored on the item but never shown.
    ''' </summary>
    Public Class SecurityItem
        Inherits ListViewItem
        Private mstrSCId As String
        Public Property SCId() As String
            Get
                Return mstrSCId
            End Get
            Set(ByVal value As String)
                mstrSCId = value
            End Set
        End Property

        Private mstrSymbol As String
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal value As String)
                mstrSymbol = value
            End Set
        End Property

        Private mstrSeries As String
        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal value As String)
                mstrSeries = value
            End Set
        End Property

        Private mstrCompanyName As String
        Public Property CompanyName() As String
            Get
                Return mstrCompanyName
            End Get
            Set(ByVal value As String)
                mstrCompanyName = value
            End Set
        End Property

        Private mstrNSCID As String
        Public Property NSCID() As String
            Get
                Return mstrNSCID
            End Get
            Set(ByVal value As String)
                mstrNSCID = value
            End Set
        End Property

        Private mstrBSCID As String
        Public Property BSCID() As String
            Get
                Return mstrBSCID
            End Get
            Set(ByVal value As String)
                mstrBSCID = value
            End Set
        End Property

        Public Property ISIN() As String

        Public Property ExchangeId As String

        Public Sub New(ByVal pstrSCId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrCompanyName As String, ByVal pstrNSCID As String, ByVal pstrBSCID As String, ByVal pstrISIN As String, ByVal pstrExchangeID As String)
            mstrSCId = pstrSCId
            mstrSymbol = pstrSymbol
            mstrCompanyName = pstrCompanyName
            mstrSeries = pstrSeries
            mstrNSCID = pstrNSCID
            mstrBSCID = pstrBSCID
            Me.ISIN = pstrISIN
            Me.ExchangeId = pstrExchangeID
            'Set the text of the base class to the token. This is only needed to set the key
            MyBase.Text = pstrSCId
            ' Sub-items go in the order Symbol, CompanyName, Series, NSCID, BSCID, which is not
            ' the constructor's parameter order. Column indexes 1 to 5 follow this order.
            MyBase.SubItems.Add(pstrSymbol)
            MyBase.SubItems.Add(pstrCompanyName)
            MyBase.SubItems.Add(pstrSeries)
            MyBase.SubItems.Add(pstrNSCID)
            MyBase.SubItems.Add(pstrBSCID)
        End Sub

    End Class

    ''' <summary>
    ''' Values 0 to 4 are positions, and SIZE equals their count, 5.
    ''' </summary>
    Public Enum FetchParameters As Integer
        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum

    'If the user clicks on the same column again, it will sort the other way
    Private Sub lvwContracts_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Dim objSorter As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass()
        Try
            objSorter.column = e.Column
            ' Clicks on the same column alternate direction. For example, click column 2 and it
            ' sorts normally with mintSortCol at 2; click it again and AltSort is set with
            ' mintSortCol at -1; a third click sorts normally again.
            If mintSortCol = e.Column Then
                objSorter.AltSort = True
                mintSortCol = -1
            Else
                mintSortCol = e.Column
            End If
        Catch exp As Exception
            Logger.WriteLog(Constants.Messages.COULDNOT_SORT & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrCMToken As String, ByVal pstrExchange As String)
        Try
            ' If CLng fails on a non-numeric token, the error is caught below and logged, and the
            ' previous token stays in place.
            mlngCMToken = CLng(pstrCMToken)
            mlngCMToken = CLng(pstrCMToken)
            'Populate with the contracts
            If mLoadContracts() Then
                ' Control values are filled only after a successful load, from the controls of the
                ' container that mGetContainer returns, using moDSHelper's rows from
                ' ROW_DATA_START and its ROW_COLUMN_NAME row.
                Common.LoadControlValues(CType(mGetContainer(), Control).Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, moDSHelper, Me)
            End If
        Catch exp As Exception
            Logger.WriteLog(Constants.Messages.COULD_NOT_LOAD_CONTRACT_DETAILS & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub pfrmContracts_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' While a child control has focus, the form sees Escape here only if KeyPreview is set.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnRefresh_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        ' Repeats the form-load lookup for the current token.
        mGetScripMasterDetails(CStr(mlngCMToken))
    End Sub

    Private Sub lblRefreshCoverImage_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The body runs only after the Load handler has assigned mobjUtility.
        If Not mobjUtility Is Nothing Then
        End If
    End Sub
End Class

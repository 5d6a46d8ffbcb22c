' Maps the names that the panel's debt order routines read onto the members the panel actually
' holds. Each alias property reads its target on every call, so it always reflects the current
' control, the current order or the program-wide session object. Setup chooses which settings
' connection holds the window positions. The plain fields keep the drag and load state. ShowMsgBox
' and CallBackForSearchRetrieval pass messages on to the settings message box and the log.
Imports Infrastructure

''' <summary>
''' What the panel's routines of MiteVia/frmDeptOrderEntryPanel.vb read under their own names: the
''' order, the controls and the window settings that the panel holds under other names, and the
''' state of its drag and load.
''' </summary>
Partial Class frmDeptOrderEntryPanel

    ''' <summary>Texts that the debt order routines compare and show.</summary>
    Friend NotInheritable Class LSet_ForTrans
        ''' <summary>
        ''' This comes from Constants.General rather than having its own text, so keys split or
        ''' joined with it agree with keys built elsewhere from that constant.
        ''' </summary>
        Public Const SEPARATOR As String = Constants.General.SCRIP_DETAILS_KEY_SEPARATOR
        Public Const EQUITY As String = "EQUITY"
        Public Const DEBT As String = "DEBT"
        Public Const T2 As String = "T2"
        Public Const CMP As String = "CMP"
        ''' <summary>
        ''' This is a .NET custom date format: a two-digit day and month and a four-digit year,
        ''' joined by the culture's date separator.
        ''' </summary>
        Public Const ONLY_DATE As String = "dd/MM/yyyy"
        Public Const DOT As String = "."
        Public Const ZERO As String = "0"
    End Class

    Friend NotInheritable Class MessageConstants
        ''' <summary>
        ''' The text ends in a space so a number appended after it reads as one sentence, and
        ''' THANK_U holds only the closing full stop.
        ''' </summary>
        Public Const QUANTITY_SHOULD_BE_MULTIPLE As String = "Quantity should be a multiple of "
        Public Const THANK_U As String = "."
    End Class

    ''' <summary>
    ''' Where the windows' places are kept: the SQL Server store in the local-database mode, as
    ''' modMDI keeps them, else the SQLite store.
    ''' </summary>
    Private NotInheritable Class Setup
        ''' <summary>
        ''' The value is read on each call, so a change to either global flag after load switches
        ''' the store at once.
        ''' </summary>
        Public Shared ReadOnly Property bIsWin7Flag As Boolean
            Get
                Return gblnZALROROSelf OrElse gblnZALROROAll
            End Get
        End Property
        Public Shared ReadOnly Property strClintServerFlagForSettingSizeSQL As SqlClient.SqlConnection
            Get
                Return gobjUserScreenFieldsConn
            End Get
        End Property
        Public Shared ReadOnly Property strClintServerFlagForSettingSize As Finisar.SQLite.SQLiteConnection
            Get
                Return gobjSQLLiteUserScreenFieldsCon
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This is a constant False, so any test of it always takes the False path.
    ''' </summary>
    Private Const blnIsWindow10 As Boolean = False

    ''' <summary>
    ''' These are value-type fields, so they start at False, the point (0,0) and 0 until code
    ''' assigns them.
    ''' </summary>
    Private mblnIsMouseDown As Boolean
    Private blnIsFormLoaded As Boolean
    Private pOldMousep As Point
    Private pOldLocation As Point
    Private pNewLocation As Point
    Private iTop As Integer
    Private iLeft As Integer
    Private OrderEntryPanel As HTTPRequestHelper.HTTPHelper.ResponseReturned

    ''' <summary>
    ''' The field is read on each call, so once EditOrder or AddOrder assigns a new order, this
    ''' alias returns that order.
    ''' </summary>
    Private ReadOnly Property objOrder As OrderEntry.DeptOrderEntry
        Get
            Return mobjDeptOrderEntry
        End Get
    End Property

    Private ReadOnly Property LoginSuccess As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Private ReadOnly Property QryMDIParentFrm As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Private ReadOnly Property IsMaximised As Boolean
        Get
            ' AndAlso stops before WindowState is read when no main window exists, which gives
            ' False instead of an error.
            Return gfrmMDIMain IsNot Nothing AndAlso gfrmMDIMain.WindowState = FormWindowState.Maximized
        End Get
    End Property

    Private ReadOnly Property UserDefaultTitle As String
        Get
            Return gstrMyTitle
        End Get
    End Property

    Private ReadOnly Property ctlOrderTicker As LoginBackOfficeIdControl.BackOffice
        Get
            Return backofficeClientCombobox
        End Get
    End Property

    Private ReadOnly Property ctlTxtPrice As TextBox
        Get
            Return txtPrice
        End Get
    End Property

    Private ReadOnly Property cmpcmbSettl As GUI.cmpCombobox
        Get
            Return cboSettlementType
        End Get
    End Property

    Private ReadOnly Property cmpcmbRetention As GUI.cmpCombobox
        Get
            Return cmbOrderRetentionStatus
        End Get
    End Property

    Private ReadOnly Property cmpcmbMarketType As GUI.cmpCombobox
        Get
            Return cmbEnterClientType
        End Get
    End Property

    Private ReadOnly Property txtShareHoldQty As TextBox
        Get
            Return txtShareHoldingQty
        End Get
    End Property

    Private ReadOnly Property cmppnlShareHoldQty As GUI.cmpPanel
        Get
            Return cmppnlShareHoldingQty
        End Get
    End Property

    Private ReadOnly Property cmppnlQty As GUI.cmpPanel
        Get
            Return colTPA
        End Get
    End Property

    ''' <summary>
    ''' This alias and ucntxtExpirayDate_ISO both return dtpGTDate, so a value set through either
    ''' one shows in the other.
    ''' </summary>
    Private ReadOnly Property dtpExpiryDate As DateTimePicker
        Get
            Return dtpGTDate
        End Get
    End Property

    Private ReadOnly Property ucntxtExpirayDate_ISO As DateTimePicker
        Get
            Return dtpGTDate
        End Get
    End Property

    Private Function ShowMsgBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        ' Passes all five arguments through unchanged and returns the button that
        ' Settings.ShowMessage reports.
        Return Settings.ShowMessage(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjIcon)
    End Function

    ''' <summary>The reply of a contract search the panel sent; it is logged.</summary>
    Private Sub CallBackForSearchRetrieval(ByVal pstrResponse As String)
        Logger.WriteLog("frmDeptOrderEntryPanel search reply: " & pstrResponse)
    End Sub

End Class

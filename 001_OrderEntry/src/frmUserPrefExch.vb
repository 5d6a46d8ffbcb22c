' Lets a user view and change which of two exchanges is preferred for each of three markets:
' equity, derivative and currency. On load the form fills three combo boxes and posts the user
' login id and login key to the list path. It then maps each returned market row onto the combo
' for that row's market code. Saving posts the login key plus one string built from the enabled
' combos to the edit path, and shows any message the reply carries. The list and edit parameter
' and value arrays are form fields that the Get functions refill and return on every call.
Imports BaseWebApplication
Imports Constants
Imports System.Math
Imports System.Web
Imports System.Web.HttpUtility
Imports HTTPRequestHelper.HTTPRequestHelper

Public Class frmUserPrefExch
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Server paths passed to GetDataFromServer; the list path is used only on load and the edit
    ''' path only by the save button.
    ''' </summary>
    Public Const URL_LISTPREFEXCH As String = "/ListInterOpPrefExchange"
    Public Const URL_EDITPREFEXCH As String = "/EditInterOpPrefExchange"

#Region "Enum"
    ''' <summary>
    ''' Index positions for the edit request: the login key sits at 0 and the market/exchange string
    ''' at 1, matching GetEditParams and GetEditValues.
    ''' </summary>
    Enum PREFEXCHEDIT_PARAMS
        LOGINKEY = 0
        MKTEXCH = 1
    End Enum

    ''' <summary>
    ''' Index positions for the list request, matching GetExchListParams and GetExchListValues; the
    ''' login id comes first here, while the edit request puts the login key first.
    ''' </summary>
    Enum PREFEXCHLIST_PARAMS
        USLOGINID = 0
        LOGINKEY = 1
    End Enum
#End Region

#Region "Variables"

    ''' <summary>
    ''' Each array has five slots, 0 to 4, because a VB array bound is the upper index; only slots 0
    ''' and 1 are written, so slots 2 to 4 stay Nothing. The same array instances are refilled and
    ''' returned on every call.
    ''' </summary>
    Dim m_ListExchParams(4), m_ListExchValues(4), m_editExchParams(4), m_editExchValues(4) As String
#End Region

#Region "Constructor"
    Sub New()
        ' ''This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Form Control Action"

    ''' <summary>
    ''' Runs FillExchangeCombo first so each box already lists both choices before reply values are
    ''' applied. Row 0 of the reply holds a count and a flag; rows 1 to 3 each hold a market code,
    ''' an exchange code and a default flag.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DefaultCashStartHour As Integer = 0
        Dim DefaultDervStartHour As Integer = 0

        ' Fill Exchange Combo for Cash & Derv
        FillExchangeCombo()

        'Make the HTTP Post Request to the server
        Dim ListReply As String = GetDataFromServer(URL_LISTPREFEXCH, GetExchListParams(), GetExchListValues(), False, Nothing, False, Constants.General.EMPTY)
        ''Frame a record helper passing it the sp out  string.
        Dim RecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(ListReply)

        ' Field 1 of row 0 controls the save button: when it equals
        ' ApplicationFontSettings.WB_ENABLED the button is hidden and the form can only be viewed;
        ' any other value shows it.
        If Not RecordHelper.getField(0, 1).Trim() Is Nothing Then
            If RecordHelper.getField(0, 1).Trim() = ApplicationFontSettings.WB_ENABLED Then
                btnSave.Visible = False
            Else
                btnSave.Visible = True
            End If
        End If

        ' Row 0 field 0 is converted implicitly from reply text to Integer, so a non-numeric value
        ' there raises a conversion error.
        Dim TotalSelections As Integer = RecordHelper.getField(0, 0)
        Dim EquityMkt As String = RecordHelper.getField(1, 0)
        Dim EquityExch As String = RecordHelper.getField(1, 1)
        Dim EquityDefFlag As String = RecordHelper.getField(1, 2)
        ' With VB string equality, Nothing and an empty string compare equal, so a row with a
        ' blank market or exchange counts as missing. The combo that gets set is chosen by the
        ' row's market code, not its position. For example, a row 1 holding MKT_DERIVATIVE_VALUE
        ' and EX_NSE_VALUE sets cboDervExch to EX_NSE. A missing row 1 instead disables
        ' cboEquityExch.
        If Not EquityMkt = Nothing AndAlso Not EquityExch = Nothing Then
            If EquityMkt = MKT_EQUITY_VALUE Then
                If EquityExch = EX_ZALVITRO_VALUE Then
                    cboEquityExch.Text = EX_ZALVITRO
                ElseIf EquityExch = EX_NSE_VALUE Then
                    cboEquityExch.Text = EX_NSE
                Else
                    ' An exchange code other than the ZALVITRO or NSE value disables the box for that
                    ' market.
                    cboEquityExch.Enabled = False
                End If
            ElseIf EquityMkt = MKT_DERIVATIVE_VALUE Then
                If EquityExch = EX_ZALVITRO_VALUE Then
                    cboDervExch.Text = EX_ZALVITRO
                ElseIf EquityExch = EX_NSE_VALUE Then
                    cboDervExch.Text = EX_NSE
                Else
                    cboDervExch.Enabled = False
                End If
            ElseIf EquityMkt = MKT_CURRENCY_VALUE Then
                If EquityExch = EX_ZALVITRO_VALUE Then
                    cboCurrencyExch.Text = EX_ZALVITRO
                ElseIf EquityExch = EX_NSE_VALUE Then
                    cboCurrencyExch.Text = EX_NSE
                Else
                    cboCurrencyExch.Enabled = False
                End If
            End If
        Else
            cboEquityExch.Enabled = False
        End If

        ' Same mapping as row 1; if two rows name the same market, the later row's exchange wins.
        ' A missing row 2 disables cboDervExch.
        Dim DervMkt As String = RecordHelper.getField(2, 0)
        Dim DervExch As String = RecordHelper.getField(2, 1)
        Dim DervDefFlag As String = RecordHelper.getField(2, 2)
        If Not DervMkt = Nothing AndAlso Not DervExch = Nothing Then
            If DervMkt = MKT_EQUITY_VALUE Then
                If DervExch = EX_ZALVITRO_VALUE Then
                    cboEquityExch.Text = EX_ZALVITRO
                ElseIf DervExch = EX_NSE_VALUE Then
                    cboEquityExch.Text = EX_NSE
                Else
                    cboEquityExch.Enabled = False
                End If
            ElseIf DervMkt = MKT_DERIVATIVE_VALUE Then
                If DervExch = EX_ZALVITRO_VALUE Then
                    cboDervExch.Text = EX_ZALVITRO
                ElseIf DervExch = EX_NSE_VALUE Then
                    cboDervExch.Text = EX_NSE
                Else
                    cboDervExch.Enabled = False
                End If
            ElseIf DervMkt = MKT_CURRENCY_VALUE Then
                If DervExch = EX_ZALVITRO_VALUE Then
                    cboCurrencyExch.Text = EX_ZALVITRO
                ElseIf DervExch = EX_NSE_VALUE Then
                    cboCurrencyExch.Text = EX_NSE
                Else
                    cboCurrencyExch.Enabled = False
                End If
            End If
        Else
            cboDervExch.Enabled = False
        End If

        ' Row 3 follows the same rules; a missing row 3 disables cboCurrencyExch, which
        ' GetEditValues then leaves out of the save string.
        Dim CurrMkt As String = RecordHelper.getField(3, 0)
        Dim CurrExch As String = RecordHelper.getField(3, 1)
        Dim CurrDefFlag As String = RecordHelper.getField(3, 2)
        If Not CurrMkt = Nothing AndAlso Not CurrExch = Nothing Then
            If CurrMkt = MKT_EQUITY_VALUE Then
                If CurrExch = EX_ZALVITRO_VALUE Then
                    cboEquityExch.Text = EX_ZALVITRO
                ElseIf CurrExch = EX_NSE_VALUE Then
                    cboEquityExch.Text = EX_NSE
                Else
                    cboEquityExch.Enabled = False
                End If
            ElseIf CurrMkt = MKT_DERIVATIVE_VALUE Then
                If CurrExch = EX_ZALVITRO_VALUE Then
                    cboDervExch.Text = EX_ZALVITRO
                ElseIf CurrExch = EX_NSE_VALUE Then
                    cboDervExch.Text = EX_NSE
                Else
                    cboDervExch.Enabled = False
                End If
            ElseIf CurrMkt = MKT_CURRENCY_VALUE Then
                If CurrExch = EX_ZALVITRO_VALUE Then
                    cboCurrencyExch.Text = EX_ZALVITRO
                ElseIf CurrExch = EX_NSE_VALUE Then
                    cboCurrencyExch.Text = EX_NSE
                Else
                    cboCurrencyExch.Enabled = False
                End If
            End If
        Else
            cboCurrencyExch.Enabled = False
        End If

    End Sub
#End Region

#Region "Buttons Actions"

    'Fills m_ListExchParams with Correct values & Sends back
    Public Function GetExchListParams() As String()
        ' Slot order follows PREFEXCHLIST_PARAMS, with the user login id at 0 and the login key at
        ' 1; GetExchListValues fills the same slots so names and values pair up by index.
        m_ListExchParams(1) = Constants.DBConstants.LOGINKEYPARAMNAME
        m_ListExchParams(0) = Constants.DBConstants.USERLOGINIDPARAMNAME
        Return m_ListExchParams
    End Function

    'Fills m_ListExchValues with Correct values & Sends back
    Public Function GetExchListValues() As String()
        ' Values are read from ApplicationData at call time, so the request carries whatever login
        ' is current then.
        m_ListExchValues(1) = BaseWebApplication.DBConnect.ApplicationData.LoginKeyValue
        m_ListExchValues(0) = BaseWebApplication.DBConnect.ApplicationData.UserLoginId
        Return m_ListExchValues
    End Function

    Public Sub FillExchangeCombo()
        ' EX_ZALVITRO and EX_NSE are the display texts that Me_Load writes and GetEditValues
        ' compares against; the codes sent and received are the matching _VALUE constants. Nothing
        ' clears the lists, so a second call would add duplicate items.
        cboEquityExch.Items.Add(EX_ZALVITRO)
        cboEquityExch.Items.Add(EX_NSE)

        cboDervExch.Items.Add(EX_ZALVITRO)
        cboDervExch.Items.Add(EX_NSE)

        cboCurrencyExch.Items.Add(EX_ZALVITRO)
        cboCurrencyExch.Items.Add(EX_NSE)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Make the Request
        Dim EditReply As String = General.EMPTY
        ' Parameter names and values are built fresh from the combo state at click time.
        EditReply = GetDataFromServer(URL_EDITPREFEXCH, GetEditParams(), GetEditValues(), False, Nothing, False, EMPTY)
        ''Frame a record helper passing it the sp out  string.
        Dim RecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(EditReply)
        ' Row 0 of the edit reply carries a status in field 0 and a message in field 1.
        Dim retStatus As Integer = RecordHelper.getField(0, 0)

        Dim msgValue As String = RecordHelper.getField(0, 1)
        ' Trimming first means a whitespace-only message counts as empty and no box is shown.
        If msgValue IsNot Nothing Then msgValue = msgValue.Trim()
        'Status 0- successfull, 1 - error
        If Not (msgValue = Nothing OrElse msgValue = Constants.General.EMPTY) Then
            ShowMessage(Me, msgValue, "Information", Text, MessageBoxIcon.Information)
        End If

    End Sub


    Public Function GetEditParams() As String()
        ' Follows PREFEXCHEDIT_PARAMS order, with the login key at 0 and the market/exchange
        ' string at 1.
        m_editExchParams(0) = Constants.DBConstants.LOGINKEYPARAMNAME

        m_editExchParams(1) = BaseWebApplication.Constants.DBConstants.MKTEXCHPARAMNAME

        Return m_editExchParams
    End Function

    Public Function GetEditValues() As String()
        m_editExchValues(0) = BaseWebApplication.DBConnect.ApplicationData.LoginKeyValue
        ' Builds one string of market/exchange pairs in equity, derivative, currency order. Each
        ' pair is joined by PREF_PIPE, and the equity and derivative pairs are followed by
        ' PREF_TILDE. Example: equity on EX_ZALVITRO, derivative disabled, currency on EX_NSE
        ' gives MKT_EQUITY_VALUE, PREF_PIPE, EX_ZALVITRO_VALUE, PREF_TILDE, MKT_CURRENCY_VALUE,
        ' PREF_PIPE, EX_NSE_VALUE.
        Dim tempValue As String = General.EMPTY
        'Testing Equity
        If cboEquityExch.Enabled Then
            ' A disabled box, or one whose text matches neither display text, adds nothing for
            ' that market.
            If cboEquityExch.Text = Constants.General.EX_ZALVITRO Then
                tempValue &= Constants.General.MKT_EQUITY_VALUE & Constants.General.PREF_PIPE & Constants.General.EX_ZALVITRO_VALUE & Constants.General.PREF_TILDE
            ElseIf cboEquityExch.Text = Constants.General.EX_NSE Then
                tempValue &= Constants.General.MKT_EQUITY_VALUE & Constants.General.PREF_PIPE & Constants.General.EX_NSE_VALUE & Constants.General.PREF_TILDE
            End If
        End If
        'Testing Derivative
        If cboDervExch.Enabled Then
            If cboDervExch.Text = Constants.General.EX_ZALVITRO Then
                tempValue &= Constants.General.MKT_DERIVATIVE_VALUE & Constants.General.PREF_PIPE & Constants.General.EX_ZALVITRO_VALUE & Constants.General.PREF_TILDE
            ElseIf cboDervExch.Text = Constants.General.EX_NSE Then
                tempValue &= Constants.General.MKT_DERIVATIVE_VALUE & Constants.General.PREF_PIPE & Constants.General.EX_NSE_VALUE & Constants.General.PREF_TILDE
            End If
        End If
        'Testing Currency
        If cboCurrencyExch.Enabled Then
            If cboCurrencyExch.Text = Constants.General.EX_ZALVITRO Then
                ' No PREF_TILDE follows the currency pair, so the string ends with PREF_TILDE when
                ' the currency box is disabled or blank but an earlier pair was added.
                tempValue &= Constants.General.MKT_CURRENCY_VALUE & Constants.General.PREF_PIPE & Constants.General.EX_ZALVITRO_VALUE
            ElseIf cboCurrencyExch.Text = Constants.General.EX_NSE Then
                tempValue &= Constants.General.MKT_CURRENCY_VALUE & Constants.General.PREF_PIPE & Constants.General.EX_NSE_VALUE
            End If
        End If
        ' If every box is disabled or blank, this slot holds an empty string.
        m_editExchValues(1) = tempValue

        Return m_editExchValues
    End Function

#End Region
End Class

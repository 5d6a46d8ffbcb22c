' Hosts one row of a market-watch add screen: exchange, market and contract-type combos plus four
' contract selectors, and the market choice decides which selector is visible. Combo events refill
' the lists and swap selectors. ValidateValues then resolves the visible selector to a security or
' contract and stores its token, symbol and expiry in the cached m_str fields. SetData sends those
' fields on a worker thread: sendDataToTomcat builds name and value lists for each leg and raises
' AddRow with the server reply, or ErrorOccured on failure. ValidateValues is expected to run
' first, since Token stays 0 until a lookup succeeds.
Imports System
Imports System.Math
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Threading
Imports GUI
Imports Constants
Imports Constants.General
Imports Utilities
Imports ContractSelector
Imports Infrastructure
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports Utilities.UtilitiesHelper

Public Class ScriptAddControl

#Region "Constants"
    Private Const mC_EQUITY_SERIES As String = "EQ"
    ''' <summary>
    ''' Server path handed to GetDataFromServer by sendDataToTomcat; all legs of the row go out in
    ''' one request to it.
    ''' </summary>
    Private Const TOMCAT_REFRESH_MWATCH As String = "/AddArbitrageMarketWatchTokens"
#End Region

#Region "Declarations "
    ''' <summary>
    ''' First name in the request built by sendDataToTomcat. It is paired with m_intNoOfLegs, and
    ''' the twelve suffixed names of each leg follow it.
    ''' </summary>
    Private Const mc_rowCount As String = "rowcount"
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)
    Public Event InvalidSelection(ByVal pstrMsg As String)
    ''' <summary>
    ''' Raised by SendDataOnWorker with only the ERR_ADDING_DATA text, on the worker thread; the
    ''' wrapped exception is not passed on.
    ''' </summary>
    Public Event ErrorOccured(ByVal pstrErrMsg As String)
    ''' <summary>
    ''' Raised with the raw server reply from the thread started by SetData, so handlers run off the
    ''' UI thread and must marshal any control access themselves.
    ''' </summary>
    Public Event AddRow As OnAddScript
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)
    ''' <summary>
    ''' Lookup of row controls keyed by leg id, read by GetSeries, GetInstrumentName, GetExipiryDate
    ''' and GetStrikePrice. A missing key makes the Hashtable return Nothing, and the property read
    ''' after it then throws NullReferenceException.
    ''' </summary>
    Private mcolObjects As Hashtable
    Private Enum ConstCol
        colExchange
        colMarket
        colSymbol
        colSeries
        colInstrumentName
        colExpiryDate
        colStrikePrice
        colOptionType
        colRowNo
        colToken
        colLegNo
        colLegId
        colLegName
    End Enum

    ''' <summary>
    ''' Cached exchange. The Exchange setter stores strings here and converts numeric ids first;
    ''' ValidateValues and the Enter key copy the combo text in directly.
    ''' </summary>
    Private m_strExchange As String = EMPTY_STRING
    Private m_strMarket As String = EMPTY_STRING
    Private m_strSymbol As String = EMPTY_STRING
    Private m_strSeries As String = EMPTY_STRING
    Private m_strInstrumentName As String = EMPTY_STRING
    Private m_strExpiryDate As String = EMPTY_STRING
    ''' <summary>
    ''' Long expiry of the resolved contract, despite the Int prefix. ValidateValues fills it for
    ''' the generic selector, and GetValuesArray zeroes it for repo and SLB legs.
    ''' </summary>
    Private m_intExpiryDate As Long
    Private m_strStrikePrice As String = EMPTY_STRING
    Private m_strOptionType As String = EMPTY_STRING
    Private m_strSecurityType As String = EMPTY_STRING
    Private m_strSettlementType As String = EMPTY_STRING
    Private m_strRepoType As String = EMPTY_STRING
    Private m_strRepoTenure As String = EMPTY_STRING
    Private m_strMaturityDate As String = EMPTY_STRING
    Private m_lngScripCode As Long
    Private m_intMarketWatchId As Integer
    ''' <summary>
    ''' Number of legs sent by sendDataToTomcat. The default of one sends a single group of names
    ''' with suffix 0.
    ''' </summary>
    Private m_intNoOfLegs As Integer = 1
    Private m_intRowNo As Integer
    Private m_objBusinessLogic As Utilities.BusinessLogic
    Private mfrmSearch As Search.frmSearchContracts
    ''' <summary>
    ''' Id found by ValidateValues, which resets it to 0 at the start of every call. It is sent at
    ''' position 3 of each leg's values.
    ''' </summary>
    Private m_lngToken As Long = 0
    Private m_intLegId As Integer
    Private m_strLegName As String
    Public mblnIsOnlySLB As Boolean = False
    Private m_arlLegNames As New ArrayList
#End Region
    Private Sub InitializeCollections()
        mcolObjects = New Hashtable
    End Sub
    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)

    ''' <summary>
    ''' Creates the Hashtable after the designer controls exist, then forces the height to 21 pixels
    ''' whatever size the designer set.
    ''' </summary>
    Public Sub New()
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeCollections()

        Me.Height = 21

    End Sub
    Public Property RowNo() As Int32

        Get
            Return m_intRowNo

        End Get

        Set(ByVal Value As Int32)

            m_intRowNo = Value

        End Set

    End Property
    Public Property LegNames() As ArrayList

        Get
            Return m_arlLegNames

        End Get

        Set(ByVal Value As ArrayList)

            m_arlLegNames = Value

        End Set

    End Property
    Public Property NumberOfLegs() As Int32

        Get
            Return m_intNoOfLegs

        End Get

        Set(ByVal Value As Int32)

            m_intNoOfLegs = Value

        End Set

    End Property
    ''' <summary>
    ''' Shares m_objBusinessLogic with the BusinessLogic property further down, so setting either
    ''' one sets the same object.
    ''' </summary>
    Public Property BussinessLogic() As Utilities.BusinessLogic

        Get
            Return m_objBusinessLogic

        End Get

        Set(ByVal Value As Utilities.BusinessLogic)

            m_objBusinessLogic = Value

        End Set

    End Property
    Public Property MarketWatchId() As Integer

        Get
            Return m_intMarketWatchId

        End Get

        Set(ByVal Value As Integer)

            m_intMarketWatchId = Value

        End Set

    End Property
    Public Property LegID() As Integer
        Get
            Return m_intLegId
        End Get
        Set(ByVal Value As Integer)
            m_intLegId = Value
        End Set
    End Property
    Public Property LegName() As String
        Get
            LegName = m_strLegName
        End Get
        Set(ByVal Value As String)
            m_strLegName = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is assigned straight to Enabled: True leaves the combo editable and False locks
    ''' it. Layout is suspended around the change.
    ''' </summary>
    Public WriteOnly Property SetExchangeReadOnly() As Boolean
        Set(ByVal Value As Boolean)
            cboExchange.SuspendLayout()
            cboExchange.Enabled = Value

            cboExchange.ResumeLayout()
        End Set
    End Property
    ''' <summary>
    ''' Works like SetExchangeReadOnly, so True enables cboMarket.
    ''' </summary>
    Public WriteOnly Property SetMarketReadOnly() As Boolean
        Set(ByVal Value As Boolean)
            cboMarket.SuspendLayout()
            cboMarket.Enabled = Value

            cboMarket.ResumeLayout()
        End Set
    End Property
    ''' <summary>
    ''' Writes the cached exchange back into the combo text, the reverse of the copy made on Enter.
    ''' </summary>
    Public Sub SetExchange()
        cboExchange.Text = m_strExchange
    End Sub
    Public Sub SetMarket()
        cboMarket.Text = m_strMarket
    End Sub

    Public Sub SetDefaultExchange()
        If cboExchange.Items.Count > 0 Then
            ' m_strExchange becomes EX_ZALVITRO whatever item sits at index 0.
            cboExchange.Enabled = True
            cboExchange.SelectedIndex = 0
            m_strExchange = General.EX_ZALVITRO
        End If
    End Sub

    ''' <summary>
    ''' Like SetDefaultExchange, the cached market becomes MKT_EQUITY whatever item sits at index 0.
    ''' An empty combo leaves everything unchanged.
    ''' </summary>
    Public Sub SetDefaultMarket()
        If cboMarket.Items.Count > 0 Then
            cboMarket.Enabled = True
            cboMarket.SelectedIndex = 0
            m_strMarket = General.MKT_EQUITY
        End If
    End Sub

    Private m_arlMarkets As New ArrayList
    ''' <summary>
    ''' Markets and Exchanges store the list reference handed in, so the caller and this control
    ''' share one ArrayList.
    ''' </summary>
    Public Property Markets() As ArrayList
        Get
            Return m_arlMarkets
        End Get
        Set(ByVal Value As ArrayList)
            m_arlMarkets = Value
        End Set
    End Property
    Private m_arlExchanges As New ArrayList
    Public Property Exchanges() As ArrayList
        Get
            Return m_arlExchanges
        End Get
        Set(ByVal Value As ArrayList)
            m_arlExchanges = Value
        End Set
    End Property
    ''' <summary>
    ''' Both accessors act only once business logic is set and UtilityScript exists. Until then the
    ''' getter returns an empty string and the setter drops its value. A numeric value is treated as
    ''' an exchange id and converted to its string form through GetExchangeString; any other text is
    ''' stored as given.
    ''' </summary>
    Public Property Exchange() As String
        Get
            If Not m_objBusinessLogic Is Nothing Then
                If Not UtilityScript Is Nothing Then
                    If (Not m_strExchange Is Nothing) AndAlso (IsNumeric(m_strExchange)) Then
                        Return UtilityScript.GetExchangeString(m_strExchange)
                    Else
                        Return m_strExchange
                    End If
                End If
            End If
            Return General.EMPTY_STRING
        End Get
        Set(ByVal Value As String)
            If Not m_objBusinessLogic Is Nothing Then
                If Not UtilityScript Is Nothing Then
                    If (Not Value Is Nothing) AndAlso (IsNumeric(Value)) Then
                        m_strExchange = UtilityScript.GetExchangeString(Value)
                    Else
                        m_strExchange = Value
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Mirrors Exchange but uses GetMarketString. ValidateValues depends on this to turn the market
    ''' id it reads from the combo back into a string.
    ''' </summary>
    Public Property Market() As String
        Get
            If Not m_objBusinessLogic Is Nothing Then
                If Not UtilityScript Is Nothing Then
                    If (Not m_strMarket Is Nothing) AndAlso (IsNumeric(m_strMarket)) Then
                        Return UtilityScript.GetMarketString(m_strMarket)
                    Else
                        Return m_strMarket
                    End If
                End If
            End If
            Return General.EMPTY_STRING
        End Get
        Set(ByVal Value As String)
            If Not m_objBusinessLogic Is Nothing Then
                If Not UtilityScript Is Nothing Then
                    If (Not Value Is Nothing) AndAlso (IsNumeric(Value)) Then
                        m_strMarket = UtilityScript.GetMarketString(Value)
                    Else
                        m_strMarket = Value
                    End If
                End If
            End If
        End Set
    End Property
    Public Property Symbol() As String

        Get
            Return m_strSymbol

        End Get

        Set(ByVal Value As String)

            m_strSymbol = Value

        End Set

    End Property

    Public Property Series() As String

        Get
            Return m_strSeries

        End Get

        Set(ByVal Value As String)

            m_strSeries = Value

        End Set

    End Property

    Public Property InstrumentName() As String

        Get
            Return m_strInstrumentName

        End Get

        Set(ByVal Value As String)

            m_strInstrumentName = Value

        End Set

    End Property

    Public Property ExipiryDate() As String

        Get
            Return m_strExpiryDate

        End Get

        Set(ByVal Value As String)

            m_strExpiryDate = Value

        End Set

    End Property
    ''' <summary>
    ''' Long form of the expiry. ExipiryDate holds the display text, and GetValuesArray converts
    ''' that text rather than reading this value.
    ''' </summary>
    Public Property ExipiryDateLong() As Long

        Get
            Return m_intExpiryDate
        End Get
        Set(ByVal Value As Long)

            m_intExpiryDate = Value

        End Set

    End Property
    Public Property StrikePrice() As String

        Get
            Return m_strStrikePrice

        End Get

        Set(ByVal Value As String)

            m_strStrikePrice = Value

        End Set

    End Property

    Public Property OptionType() As String

        Get
            Return m_strOptionType

        End Get

        Set(ByVal Value As String)

            m_strOptionType = Value

        End Set

    End Property

    ''' <summary>
    ''' ValidateValues resets this to 0 and sets it when a lookup succeeds, so reading it before a
    ''' successful validation gives 0.
    ''' </summary>
    Public ReadOnly Property Token() As Long

        Get
            Return m_lngToken

        End Get

    End Property

    Public Property BusinessLogic() As Utilities.BusinessLogic

        Get
            Return m_objBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            m_objBusinessLogic = Value
        End Set

    End Property
    Public Event MyKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Selecting index 0 raises cboContractType_SelectedIndexChanged when the index actually
    ''' changes, and that handler repopulates both combos.
    ''' </summary>
    Public Sub SetContractType()
        If cboContractType.Items.Count > 0 Then
            cboContractType.Enabled = True
            cboContractType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs only when contract types exist. Selecting type 0 can raise the contract-type handler,
    ''' which repopulates the combos. PopulateControls then runs again here before each selector
    ''' gets its first instrument, security type and equity series. The default exchange is filled
    ''' in only for a single-leg parent while cboExchange is enabled.
    ''' </summary>
    Private Sub ScriptAddControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If cboContractType.Items.Count > 0 Then

            cboContractType.SelectedIndex = 0
            PopulateControls()
            ctlContractSelector.SelectFirstInstrumentName()
            ctlRepoContractSelector.SelectFirstSecurityType()
            ctlEQContractSelector.Series = General.EQ_SERIES
            m_strSeries = General.EQ_SERIES

            If Not CType(Me.ParentForm, frmScripAddNew) Is Nothing Then

                If cboExchange.Enabled Then

                    If (CType(Me.ParentForm, frmScripAddNew).mintNumberOfLegs = 1) Then

                        cboExchange.Text = m_strDefaultExchange

                    End If

                End If

            End If

            btnClose.Visible = m_blnShowCloseButton

        End If

    End Sub
    ''' <summary>
    ''' The leg id is ignored, and the trimmed exchange text of this control is returned. GetMarket
    ''' works the same way.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String

        Return cboExchange.Text.Trim()

    End Function

    ''' <summary>
    ''' Returns the series of the row control stored under this leg id in mcolObjects, not this
    ''' control's own series. GetInstrumentName, GetExipiryDate and GetStrikePrice use the same
    ''' lookup.
    ''' </summary>
    Public Function GetSeries(ByVal pintLegId As Integer) As String

        Dim objScriptControl As ScriptAddControl

        objScriptControl = mcolObjects.Item(pintLegId)

        Return objScriptControl.Series

    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Return cboMarket.Text.Trim()

    End Function
    ''' <summary>
    ''' Refreshes Symbol from the selector that matches the market text, comparing names rather than
    ''' ids, and returns it. Market texts other than equity, SLB and repo read the generic selector.
    ''' The leg id is not used.
    ''' </summary>
    Public Function GetSymbol(ByVal pintLegId As Integer) As String

        If cboMarket.Text.Trim() = General.MKT_EQUITY Then

            Me.Symbol = ctlEQContractSelector.Symbol

        ElseIf cboMarket.Text.Trim() = General.MKT_SLB Then

            Me.Symbol = ctlSlbContractSelector.Symbol

        ElseIf cboMarket.Text.Trim() = General.MKT_REPO Then

            Me.Symbol = ctlRepoContractSelector.Symbol

        Else

            Me.Symbol = ctlContractSelector.Symbol

        End If

        Return Me.Symbol

    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String

        Dim objScriptControl As ScriptAddControl

        objScriptControl = mcolObjects.Item(pintLegId)

        Return objScriptControl.InstrumentName

    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String

        Dim objScriptControl As ScriptAddControl

        objScriptControl = mcolObjects.Item(pintLegId)

        Return objScriptControl.ExipiryDate

    End Function
    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String

        Dim objScriptControl As ScriptAddControl
        objScriptControl = mcolObjects.Item(pintLegId)

        Return objScriptControl.StrikePrice

    End Function

    ''' <summary>
    ''' Returns this control's Token converted to a string; the leg id is not used.
    ''' </summary>
    Public Function GetToken(ByVal pintLegId As Integer) As String

        Return Token

    End Function
    Public Sub setCloseButton(ByVal blnVisible As Boolean)
        btnClose.Visible = blnVisible
    End Sub
    ''' <summary>
    ''' Moves focus to the symbol field of the generic selector unless the market resolves to
    ''' equity. Without business logic nothing happens.
    ''' </summary>
    Public Sub ScripSearchControlMadeVisible()
        If Not m_objBusinessLogic Is Nothing Then

            If Not m_objBusinessLogic.EMS.GetMarketId(cboMarket.Text.Trim) = General.MKT_EQUITY_VALUE Then

                Call ctlContractSelector.SetFocusToSymbol()

            Else

            End If
        End If

    End Sub
    ''' <summary>
    ''' Makes the visible selector match the chosen market. The chosen selector is brought to the
    ''' front, shown and given tab index 3, while the hidden ones take 8 to 10, so tabbing from the
    ''' combos lands in it. It is then told the exchange and market. Repo, equity and SLB each have
    ''' their own selector, and EGR shares the equity one. Every other market uses
    ''' ctlContractSelector, which also receives the contract type text.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim intExchange As Integer = 0
        Dim intMarket As Integer = 0
        Dim blnCalledFromButton As Boolean = False
        ' Double buffering is switched on at each market change to reduce flicker while selectors
        ' are swapped.
        Me.DoubleBuffered = True
        If Not UtilityScript Is Nothing Then
            If cboExchange.Text.Trim <> General.EMPTY_STRING Then
                intExchange = UtilityScript.GetExchangeId(cboExchange)
            End If
            If cboMarket.Text.Trim <> General.EMPTY_STRING Then
                intMarket = UtilityScript.GetMarketId(cboMarket)
            End If
        End If
        ' Both ids start at 0 and stay 0 when UtilityScript is Nothing or a combo is blank, which
        ' skips the whole swap.
        If intExchange > 0 AndAlso intMarket > 0 Then
            Dim StackTrc As New Diagnostics.StackTrace(1)
            ' The selector swap below runs only when the name of this method is not found in the
            ' stack of its callers, so a change made from within the swap does not swap again.
            If StackTrc.ToString().Trim().IndexOf(MethodInfo.GetCurrentMethod.Name) = -1 Then
                If intMarket = General.MKT_REPO_VALUE Then
                    ctlRepoContractSelector.BringToFront()
                    ctlRepoContractSelector.Visible = True
                    ctlRepoContractSelector.TabIndex = 3

                    ctlSlbContractSelector.TabIndex = 8
                    ctlEQContractSelector.TabIndex = 9
                    ctlContractSelector.TabIndex = 10
                    ctlSlbContractSelector.Visible = False
                    ctlEQContractSelector.Visible = False
                    ctlContractSelector.Visible = False
                    ctlRepoContractSelector.ResumeLayout()
                    ' The exchange and market ids are looked up again from the combo text after
                    ' layout resumes, not taken from intExchange and intMarket.
                    ctlRepoContractSelector.SetExchangeMarket(UtilityScript.GetExchangeId(cboExchange.Text), UtilityScript.GetMarketId(cboMarket.Text))
                ElseIf intMarket = General.MKT_EQUITY_VALUE OrElse intMarket = General.MKT_EGR_VALUE Then
                    ctlEQContractSelector.BringToFront()

                    ctlEQContractSelector.Visible = True
                    ctlEQContractSelector.TabIndex = 3
                    ctlSlbContractSelector.TabIndex = 8
                    ctlRepoContractSelector.TabIndex = 9
                    ctlContractSelector.TabIndex = 10
                    ctlSlbContractSelector.Visible = False
                    ctlRepoContractSelector.Visible = False
                    ctlContractSelector.Visible = False

                    ' EGR fields are offered only on ZALVITRO. For exchanges other than ZALVITRO and NSE,
                    ' the show flags keep their last settings.
                    If intExchange = General.EX_ZALVITRO_VALUE Then
                        If intMarket = General.MKT_EGR_VALUE Then
                            ctlEQContractSelector.ShowEGRSymbol = True
                            ctlEQContractSelector.ShowEGRCmpNm = True
                            ctlEQContractSelector.ShowZALVITROSymbol = False
                            ctlEQContractSelector.ShowNSESymbol = False
                            ctlEQContractSelector.ShowZALVITROCmpNm = False
                            ctlEQContractSelector.ShowNSECmpNm = False
                        Else
                            ctlEQContractSelector.ShowEGRSymbol = False
                            ctlEQContractSelector.ShowEGRCmpNm = False
                            ctlEQContractSelector.ShowZALVITROSymbol = True
                            ctlEQContractSelector.ShowNSESymbol = False
                            ctlEQContractSelector.ShowZALVITROCmpNm = True
                            ctlEQContractSelector.ShowNSECmpNm = False
                            ctlEQContractSelector.SetZALVITROTabIndex()
                        End If
                    ElseIf intExchange = General.EX_NSE_VALUE Then
                        ctlEQContractSelector.ShowEGRSymbol = False
                        ctlEQContractSelector.ShowEGRCmpNm = False
                        ctlEQContractSelector.ShowNSESymbol = True
                        ctlEQContractSelector.ShowZALVITROSymbol = False
                        ctlEQContractSelector.ShowZALVITROCmpNm = False
                        ctlEQContractSelector.ShowNSECmpNm = True
                        ctlEQContractSelector.SetNSETabIndex()
                    End If

                    ctlEQContractSelector.SetExchangeMarket(UtilityScript.GetExchangeId(cboExchange.Text), UtilityScript.GetMarketId(cboMarket.Text))
                    ctlEQContractSelector.ResumeLayout()
                    ctlEQContractSelector.ResetSelections()
                ElseIf intMarket = General.MKT_SLB_VALUE Then

                    ctlSlbContractSelector.BringToFront()
                    ctlSlbContractSelector.Visible = True
                    ctlSlbContractSelector.TabIndex = 3
                    ctlEQContractSelector.TabIndex = 8
                    ctlRepoContractSelector.TabIndex = 9
                    ctlContractSelector.TabIndex = 10
                    ctlRepoContractSelector.Visible = False
                    ctlEQContractSelector.Visible = False
                    ctlContractSelector.Visible = False
                    ctlSlbContractSelector.ResumeLayout()
                    ctlSlbContractSelector.SetExchangeMarket(intExchange, intMarket)
                Else

                    ctlContractSelector.BringToFront()
                    ctlContractSelector.Visible = True
                    ctlContractSelector.TabIndex = 3
                    ctlEQContractSelector.TabIndex = 8
                    ctlRepoContractSelector.TabIndex = 9
                    ctlSlbContractSelector.TabIndex = 10
                    ctlRepoContractSelector.Visible = False
                    ctlEQContractSelector.Visible = False
                    ctlSlbContractSelector.Visible = False
                    ctlContractSelector.ResumeLayout()
                    ctlContractSelector.SetExchangeMarket(intExchange, intMarket, cboContractType.Text.Trim())
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' UtilityScript.OnExchangesChanged is handed both combos, and the market list is then filtered
    ''' and reset to its first item. When cboMarket is disabled but has text, the market handler is
    ''' called directly, so the visible selector still follows the new exchange even though the user
    ''' cannot make a market pick. For the Cash contract type the list also loses equity, SLB, debt,
    ''' repo, ITP, RFQ and commodities. Unlike PopulateControls, this list also includes
    ''' commodities.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        If Not UtilityScript Is Nothing Then
            Dim intExchangeId As Integer

            If cboExchange.Text.Trim <> General.EMPTY_STRING Then
                intExchangeId = UtilityScript.GetExchangeId(cboExchange)
            End If

            Call UtilityScript.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)

            ' MKT_OFS is taken out after each refill, both here and in PopulateControls.
            cboMarket.Items.Remove(General.MKT_OFS)

            If cboMarket.Text.Trim <> General.EMPTY_STRING Then
                If Not cboMarket.Enabled Then
                    Call cboMarket_SelectedIndexChanged(Nothing, Nothing)
                End If
            End If

            If cboContractType.Text.Trim() = General.MENU_ITEM_CASH Then
                cboMarket.Items.Remove(General.MKT_EQUITY)
                cboMarket.Items.Remove(General.MKT_SLB)
                cboMarket.Items.Remove(General.MKT_DEBT)
                cboMarket.Items.Remove(General.MKT_REPO)
                cboMarket.Items.Remove(General.MKT_ITP)
                cboMarket.Items.Remove(General.MKT_RFQ)
                cboMarket.Items.Remove(General.MKT_COMMODITIES)
            End If

            ' Dropping MKT_EMPTY before index 0 is selected keeps the placeholder from being the
            ' item chosen.
            cboMarket.Items.Remove(General.MKT_EMPTY)

            ' Raises the market handler when the index changes. If the removals left the combo
            ' empty, this assignment throws ArgumentOutOfRangeException.
            cboMarket.SelectedIndex = 0

        End If
    End Sub

    ''' <summary>
    ''' Handles a result from the contract search form. If e.Caller is not Nothing and its
    ''' late-bound GetHashCode differs from the hash of this control's window handle, the result
    ''' belongs to another caller and is ignored. Only item 0 is examined. At or above
    ''' MKT_DERIVATIVE_VALUE it fills ctlContractSelector; otherwise the method returns at once,
    ''' leaving the form open and skipping the cursor reset at the end. A null or empty collection
    ''' goes straight to closing the form.
    ''' </summary>
    Private Sub Search_SearchCompleted(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            Dim objScripts As ScriptCollection
            Dim objScript As IScript

            objScripts = e.Script

            If Not e.Caller Is Nothing Then

                If Not Me.Handle.GetHashCode() = CallByName(e.Caller, "GetHashCode", CallType.Get).GetHashCode() Then

                    Return

                End If

            End If

            If (Not objScripts Is Nothing) AndAlso (objScripts.Count > 0) Then

                For intIndex As Integer = 0 To objScripts.Count - 1

                    objScript = objScripts.Item(intIndex)

                    If objScript.MarketId >= General.MKT_DERIVATIVE_VALUE Then

                        SetValuesToControls(objScript)

                        objScript = Nothing

                        Exit For

                    Else
                        Return

                    End If

                Next

            End If

            If Not mfrmSearch Is Nothing Then
                ' The handler is removed before the form is closed and the reference dropped, so
                ' this control stops receiving that form's selections.
                RemoveHandler mfrmSearch.SelectionFinished, AddressOf Search_SearchCompleted
                mfrmSearch.Close()
                mfrmSearch = Nothing
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("ScripAddControl." & ex.Message)
        End Try


        Me.Cursor = Cursors.Default


    End Sub
    ''' <summary>
    ''' Copies a symbol into the equity selector only while the market is equity and the symbol is
    ''' not blank. The comparison ignores case and surrounding spaces, so "abc " against "ABC"
    ''' causes no write. m_objBusinessLogic must be set, or the first EMS call throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If m_objBusinessLogic.EMS.GetMarketId(cboMarket) = General.MKT_EQUITY_VALUE Then
            If (Not pstrSymbol Is Nothing) AndAlso (pstrSymbol.Trim.Length > 0) Then
                If m_objBusinessLogic.EMS.GetExchangeId(cboExchange) = General.EX_ZALVITRO_VALUE Then
                    If pstrSymbol.Trim.ToUpper <> ctlEQContractSelector.Symbol.Trim.ToUpper Then
                        ctlEQContractSelector.Symbol = pstrSymbol.Trim
                    End If
                Else
                    If pstrSymbol.Trim.ToUpper <> ctlEQContractSelector.Symbol.Trim.ToUpper Then
                        ctlEQContractSelector.Symbol = pstrSymbol.Trim
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one request for all legs. The name list starts with rowcount and the value list with
    ''' the leg count. Each leg then adds twelve names and twelve values, and two empty pairs close
    ''' both lists. With the default single leg each array holds 1 + 12 + 2 = 15 strings; with two
    ''' legs it holds 27. Names and values pair by position only. Any failure is rethrown wrapped
    ''' with ERR_ADDING_DATA, and SendDataOnWorker turns that into ErrorOccured.
    ''' </summary>
    Public Sub sendDataToTomcat()
        Try
            Dim intCounter As Int32 = 0
            Dim arlNames As New ArrayList
            Dim arlValues As New ArrayList
            Dim strResponse As String = EMPTY_STRING
            arlNames.Add(mc_rowCount)
            arlValues.Add(m_intNoOfLegs.ToString)
            ' Legs are numbered from 0, so the suffixes run from 0 to m_intNoOfLegs - 1. A count
            ' of 0 sends only rowcount and the two empty pairs.
            For intCounter = 0 To m_intNoOfLegs - 1
                arlNames.AddRange(GetNamesArray(intCounter))
                arlValues.AddRange(GetValuesArray(intCounter))
            Next intCounter

            arlNames.Add(EMPTY_STRING)
            arlValues.Add(EMPTY_STRING)

            arlNames.Add(EMPTY_STRING)
            arlValues.Add(EMPTY_STRING)

            strResponse = GetDataFromServer(TOMCAT_REFRESH_MWATCH, arlNames.ToArray(GetType(System.String)), arlValues.ToArray(GetType(System.String)), False, Nothing, False, EMPTY_STRING)

            RaiseEvent AddRow(strResponse)

            If Not thdSendData Is Nothing Then
                thdSendData = Nothing
            End If
        Catch ex As Exception
            Throw New Exception(ERR_ADDING_DATA, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts sendDataToTomcat on a new named thread and returns True at once, before any reply
    ''' exists. Success arrives through AddRow and failure through ErrorOccured, both raised on that
    ''' thread.
    ''' </summary>
    Public Function SetData() As Boolean

        thdSendData = New Threading.Thread(AddressOf SendDataOnWorker)

        thdSendData.Name = NAME_INSERT_DATA

        thdSendData.Start()

        Return True

    End Function

    ''' <summary>
    ''' Entry point of the worker thread. Catching here keeps an exception from escaping the thread,
    ''' which under the default .NET policy would end the process.
    ''' </summary>
    Private Sub SendDataOnWorker()
        Try
            sendDataToTomcat()
        Catch ex As Exception
            RaiseEvent ErrorOccured(ERR_ADDING_DATA)
        End Try
    End Sub
    ''' <summary>
    ''' Copies a searched contract into the generic selector, writing OptionType to both OptionType
    ''' and SetOptionType. Passing Nothing leaves the selector untouched.
    ''' </summary>
    Private Sub SetValuesToControls(ByVal pobjScript As ContractBase)

        If Not pobjScript Is Nothing Then
            ctlContractSelector.InstrumentName = pobjScript.InstrumentName
            ctlContractSelector.Symbol = pobjScript.Symbol
            ctlContractSelector.ExpiryDate = pobjScript.DisplayExpiryDate
            ctlContractSelector.DisplayStrikePrice = pobjScript.DisplayStrikePrice
            ctlContractSelector.OptionType = pobjScript.OptionType
            ctlContractSelector.SetOptionType = pobjScript.OptionType
        End If

    End Sub
    ''' <summary>
    ''' Builds the twelve names of one leg by appending the leg index to each key; for example, leg
    ''' 1 gives KeyRowNo &amp; 1 first and KeyLegId &amp; 1 last. This order must stay in step with
    ''' GetValuesArray, because sendDataToTomcat pairs the two lists by position only.
    ''' </summary>
    Public Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim arlNames As New ArrayList
        Dim strMarketId As String = EMPTY_STRING

        strMarketId = UtilityScript.GetMarketId(cboMarket.Text.Trim)

        arlNames.Insert(0, KeyRowNo & pintLegId)
        arlNames.Insert(1, KeyOptionType & pintLegId)
        arlNames.Insert(2, KeyStrikePrice & pintLegId)
        arlNames.Insert(3, KeyExipiryDate & pintLegId)
        arlNames.Insert(4, KeyInstrumentName & pintLegId)
        arlNames.Insert(5, KeySeries & pintLegId)
        arlNames.Insert(6, KeySymbol & pintLegId)
        arlNames.Insert(7, KeyMarket & pintLegId)
        arlNames.Insert(8, KeyExchange & pintLegId)
        arlNames.Insert(9, KeyToken & pintLegId)
        arlNames.Insert(10, KeyLegNo & pintLegId)
        arlNames.Insert(11, KeyLegId & pintLegId)


        Return arlNames

    End Function
    ''' <summary>
    ''' Builds the twelve values of a leg: watch id, market id, exchange id, token, symbol, series,
    ''' instrument, long expiry, actual strike, option type, row number and leg id. While it runs it
    ''' overwrites the cached instrument, expiry, strike and option type for the current market, and
    ''' blanks the equity series for every non-equity market. After a send those fields reflect what
    ''' was sent.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList

        Dim arlNames As New ArrayList
        Dim strExchangeId As String = EMPTY_STRING
        Dim strMarketId As String = EMPTY_STRING


        strExchangeId = UtilityScript.GetExchangeId(cboExchange.Text.Trim)
        strMarketId = UtilityScript.GetMarketId(cboMarket.Text.Trim)

        ' ArrayList.Insert accepts an index only up to the current count. Positions 5 to 9 below
        ' therefore line up only when each earlier slot was filled, and a skipped slot makes the
        ' next Insert throw ArgumentOutOfRangeException.
        arlNames.Insert(0, m_intMarketWatchId.ToString)
        arlNames.Insert(1, strMarketId)
        arlNames.Insert(2, strExchangeId)
        arlNames.Insert(3, Me.Token.ToString)

        ' The symbol comes from the selector for the market id; any id other than repo, SLB and
        ' equity reads the generic selector.
        If strMarketId = General.MKT_REPO_VALUE Then
            arlNames.Insert(4, ctlRepoContractSelector.Symbol)
        ElseIf strMarketId = General.MKT_SLB_VALUE Then
            arlNames.Insert(4, ctlSlbContractSelector.Symbol)
        ElseIf strMarketId = General.MKT_EQUITY_VALUE Then
            arlNames.Insert(4, ctlEQContractSelector.Symbol)
        Else
            arlNames.Insert(4, ctlContractSelector.Symbol)
        End If


        ' Refreshes the fields sent below for each market. Equity sends blanks. Repo sends its
        ' maturity date as the expiry, and SLB sends its own expiry. Other markets take
        ' instrument, expiry and option type from the generic selector and keep StrikePrice as it
        ' was, which ValidateValues fills for them.
        If strMarketId = General.MKT_EQUITY_VALUE Then
            Me.InstrumentName = EMPTY_STRING
            Me.ExipiryDate = EMPTY_STRING
            Me.StrikePrice = EMPTY_STRING
            Me.OptionType = EMPTY_STRING
        ElseIf strMarketId = General.MKT_REPO_VALUE Then

            Me.InstrumentName = EMPTY_STRING
            Me.ExipiryDate = ctlRepoContractSelector.MaturityDate
            Me.StrikePrice = EMPTY_STRING
            Me.OptionType = EMPTY_STRING

            Me.m_intExpiryDate = 0
            Me.m_strExpiryDate = ctlRepoContractSelector.MaturityDate
            Me.Symbol = ctlRepoContractSelector.Symbol
            Me.ctlEQContractSelector.Series = EMPTY_STRING

        ElseIf strMarketId = General.MKT_SLB_VALUE Then

            Me.InstrumentName = ctlSlbContractSelector.InstrumentName
            Me.ExipiryDate = ctlSlbContractSelector.ExpiryDate
            Me.StrikePrice = EMPTY_STRING
            Me.OptionType = EMPTY_STRING

            Me.m_intExpiryDate = 0
            Me.m_strExpiryDate = ctlSlbContractSelector.ExpiryDate
            Me.Symbol = ctlSlbContractSelector.Symbol
            Me.ctlEQContractSelector.Series = EMPTY_STRING

        Else

            Me.InstrumentName = ctlContractSelector.InstrumentName
            Me.ExipiryDate = ctlContractSelector.ExpiryDate
            Me.OptionType = ctlContractSelector.OptionType
            Me.m_strExpiryDate = ctlContractSelector.ExpiryDate
            Me.Symbol = ctlContractSelector.Symbol
            Me.ctlEQContractSelector.Series = EMPTY_STRING

        End If

        If (Not Me.Series Is Nothing) Then

            arlNames.Insert(5, Me.ctlEQContractSelector.Series.ToString)

        End If

        If (Not Me.InstrumentName Is Nothing) Then

            arlNames.Insert(6, Me.InstrumentName.ToString)

        End If

        If (Not Me.ExipiryDate Is Nothing) Then

            ' Converts the display expiry to the long form for this exchange and market. CInt
            ' throws InvalidCastException if strExchangeId is not numeric, and m_objBusinessLogic
            ' must be set.
            arlNames.Insert(7, m_objBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(strExchangeId), Me.ExipiryDate.ToString, (strMarketId)))

        End If

        If (Not Me.StrikePrice Is Nothing) Then

            ' The display strike is passed to GetActualStrikePrice together with the market id,
            ' and its result, not the display text, is what gets sent.
            arlNames.Insert(8, UtilitiesHelper.UtilityScript.GetActualStrikePrice(Me.StrikePrice.ToString, CInt(strMarketId)))

        End If

        If (Not Me.OptionType Is Nothing) Then

            arlNames.Insert(9, Me.OptionType.ToString)

        End If

        arlNames.Insert(10, m_intRowNo.ToString)

        arlNames.Insert(11, LegID.ToString)

        Return arlNames

    End Function
    Private Sub PopulateExchange()
        UtilityScript.FillExchangeCombo(cboExchange, False)

    End Sub

    Private Sub PopulateMarket()
        If Not m_objBusinessLogic Is Nothing Then
            If Not UtilityScript Is Nothing Then
                UtilityScript.FillMarketCombo(cboMarket, False)

            End If
        End If
        UtilityScript.FillMarketCombo(cboMarket, False)

    End Sub
    ''' <summary>
    ''' Refills both combos, applies the Cash filter and the always-removed entries, then restores
    ''' the selectors from the cached fields through SetValuesToControl. These filters are repeated
    ''' in cboExchange_SelectedIndexChanged after each exchange change, so a change to one place
    ''' needs the same change in the other.
    ''' </summary>
    Public Sub PopulateControls()

        PopulateExchange()
        PopulateMarket()

        If cboContractType.Text.Trim() = General.MENU_ITEM_CASH Then

            cboMarket.Items.Remove(General.MKT_EQUITY)
            cboMarket.Items.Remove(General.MKT_SLB)
            cboMarket.Items.Remove(General.MKT_DEBT)
            cboMarket.Items.Remove(General.MKT_REPO)
            cboMarket.Items.Remove(General.MKT_ITP)
            cboMarket.Items.Remove(General.MKT_RFQ)

        End If

        cboMarket.Items.Remove(General.MKT_OFS)
        cboMarket.Items.Remove(General.MKT_EMPTY)

        ' Do not remove this statement.If combo items are set after giving old text, then if old text and new items
        ' are same, it does not get selected by default. Better to reset the items
        cboMarket.Update()

        SetValuesToControl()

    End Sub

    ''' <summary>
    ''' Pushes the cached m_str fields into the selector for the cached market, not the market shown
    ''' in the combo. Equity only changes which symbol and company fields the equity selector shows.
    ''' Repo restores its symbol and repo fields, and derivative, currency and commodities restore
    ''' the generic selector. Any other market, SLB included, changes nothing. The repo and generic
    ''' branches also blank m_strSeries.
    ''' </summary>
    Public Sub SetValuesToControl()

        Dim intMarketId As Integer = UtilityScript.GetMarketId(m_strMarket)

        If intMarketId = General.MKT_EQUITY_VALUE Then

            If m_strExchange = General.EX_ZALVITRO Then

                ctlEQContractSelector.ShowZALVITROSymbol = True
                ctlEQContractSelector.ShowNSESymbol = False
                ctlEQContractSelector.ShowZALVITROCmpNm = True
                ctlEQContractSelector.ShowNSECmpNm = False
                ctlEQContractSelector.SetZALVITROTabIndex()

            ElseIf m_strExchange = General.EX_NSE_VALUE Then

                ctlEQContractSelector.ShowNSESymbol = True
                ctlEQContractSelector.ShowZALVITROSymbol = False
                ctlEQContractSelector.ShowZALVITROCmpNm = False
                ctlEQContractSelector.ShowNSECmpNm = True
                ctlEQContractSelector.SetNSETabIndex()

            End If
            ctlEQContractSelector.ResumeLayout()
        ElseIf intMarketId = General.MKT_REPO_VALUE Then
            ctlRepoContractSelector.Symbol = m_strSymbol
            m_strSeries = EMPTY_STRING
            ctlRepoContractSelector.SecurityType = m_strSecurityType
            ctlRepoContractSelector.SettlementType = m_strSettlementType
            ctlRepoContractSelector.RepoType = m_strRepoType
            ctlRepoContractSelector.RepoTenure = m_strRepoTenure
            ctlRepoContractSelector.MaturityDate = m_strMaturityDate

        ElseIf intMarketId = General.MKT_DERIVATIVE_VALUE OrElse _
                    intMarketId = General.MKT_CURRENCY_VALUE OrElse _
                    intMarketId = General.MKT_COMMODITIES_VALUE Then

            ctlContractSelector.Symbol = m_strSymbol
            m_strSeries = EMPTY_STRING
            ctlContractSelector.InstrumentName = m_strInstrumentName
            ctlContractSelector.ExpiryDate = m_strExpiryDate
            ctlContractSelector.DisplayStrikePrice = m_strStrikePrice
            ctlContractSelector.OptionType = m_strOptionType
        End If

    End Sub

    ''' <summary>
    ''' Clears only when BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE is set; otherwise the row keeps
    ''' its exchange, market and repo selection. InitializeControl does nothing but call this.
    ''' </summary>
    Public Sub ClearControls()
        If OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE Then
            cboExchange.Text = EMPTY_STRING
            cboMarket.Text = EMPTY_STRING
            ResetContractSelectorAndControls(ctlRepoContractSelector)
        End If
    End Sub

    ''' <summary>
    ''' Checks the selection in the visible selector. On success it stores the token and the
    ''' contract details in the cached fields that GetValuesArray later sends. When the market id
    ''' matches no branch, or a branch needs m_objBusinessLogic and it is Nothing, the result is
    ''' False and pstrError is left untouched. Because Token is reset first, a failed call leaves it
    ''' at 0.
    ''' </summary>
    Public Function ValidateValues(ByRef pstrError As String) As Boolean
        Dim blnValid As Boolean = False
        m_lngToken = 0
        Dim strMarketId As String = UtilityScript.GetMarketId(cboMarket.Text.Trim())
        ' Assigning through the Market setter turns the numeric id back into a market string.
        ' Without business logic the cached market is left as it was.
        Market = strMarketId

        If strMarketId = General.MKT_EQUITY_VALUE OrElse strMarketId = General.MKT_EGR_VALUE Then
            ' With local or downloaded scripts, the lookup uses gobjUtilityScript with the cached
            ' exchange and checks EGR as equity. The length test reads the cached m_strSymbol, not
            ' the selector's symbol, and this path does not copy the combo texts into the cache.
            If m_blnUseLocalScripts OrElse m_blnScriptsDownloaded Then
                blnValid = gobjUtilityScript.ValidateScript(CInt(UtilityScript.GetExchangeId(m_strExchange)), CInt(General.MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series)
                If blnValid AndAlso m_strSymbol.Trim.Length > 0 Then
                    Dim objSecurity As SecurityBase = gobjUtilityScript.GetScript(CInt(UtilityScript.GetExchangeId(m_strExchange)), CInt(General.MKT_EQUITY_VALUE), ctlEQContractSelector.Symbol, ctlEQContractSelector.Series)
                    If Not objSecurity Is Nothing Then
                        m_lngToken = objSecurity.Id
                        Symbol = objSecurity.Symbol
                    Else
                        pstrError = "Security details not found."
                    End If
                Else
                    pstrError = "Please select a valid security."
                    blnValid = False
                End If
            Else
                ' Otherwise ScriptDetails validates against the exchange in the combo and the
                ' selector's scrip code. An EGR security is then fetched with General.EGR_SERIES
                ' in place of the selector series.
                If Not m_objBusinessLogic Is Nothing AndAlso Not m_objBusinessLogic.ScriptDetails Is Nothing Then
                    If strMarketId = General.MKT_EGR_VALUE Then
                        blnValid = m_objBusinessLogic.ScriptDetails.ValidateScript(CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(General.MKT_EGR_VALUE), Nothing, Nothing, Nothing, Nothing, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series, ctlEQContractSelector.ScripCode)
                    Else
                        blnValid = m_objBusinessLogic.ScriptDetails.ValidateScript(CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(General.MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series, ctlEQContractSelector.ScripCode)
                    End If
                    If blnValid AndAlso ctlEQContractSelector.Symbol.Trim.Length > 0 Then
                        Dim objSecurity As SecurityBase
                        If strMarketId = General.MKT_EGR_VALUE Then
                            objSecurity = m_objBusinessLogic.ScriptDetails.GetScript(CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(General.MKT_EGR_VALUE), ctlEQContractSelector.Symbol, General.EGR_SERIES)
                        Else
                            objSecurity = m_objBusinessLogic.ScriptDetails.GetScript(CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(General.MKT_EQUITY_VALUE), ctlEQContractSelector.Symbol, ctlEQContractSelector.Series)
                        End If
                        If Not objSecurity Is Nothing Then
                            m_lngToken = objSecurity.Id
                            Symbol = objSecurity.Symbol
                            m_strExchange = cboExchange.Text.Trim()
                            m_strMarket = cboMarket.Text.Trim()
                        Else
                            pstrError = "Security details not found for the selected exchange."
                        End If
                    Else
                        pstrError = "Please select a valid security."
                        blnValid = False
                    End If
                End If
            End If
        ElseIf strMarketId = General.MKT_REPO_VALUE Then
            If Not m_objBusinessLogic Is Nothing Then
                ' Repo resolves the exchange id from the cached m_strExchange rather than the
                ' combo, and copies the combo texts into the cache only after a contract is found.
                blnValid = ValidateRepoContractBasedOnExchangeNMarket(ctlRepoContractSelector, CInt(UtilityScript.GetExchangeId(m_strExchange)), CInt(strMarketId))
                If blnValid Then
                    Dim objContract As ContractBase = GetRepoContractBasedOnExchange(ctlRepoContractSelector, CInt(UtilityScript.GetExchangeId(m_strExchange)))
                    If Not objContract Is Nothing Then
                        m_lngToken = objContract.Id
                        m_strExchange = cboExchange.Text.Trim()
                        m_strMarket = cboMarket.Text.Trim()
                        Symbol = objContract.Symbol
                    Else
                        pstrError = "Contract details not found."
                    End If
                Else
                    pstrError = "Please select a valid contract."
                End If
            End If
        ElseIf strMarketId = General.MKT_SLB_VALUE Then
            If Not m_objBusinessLogic Is Nothing Then
                blnValid = ValidateContractBasedOnExchangeNMarketForSLB(ctlSlbContractSelector, CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(strMarketId))
                If blnValid Then
                    Dim objContract As ContractBase = GetContractBasedOnExchangeSLB(ctlSlbContractSelector, CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())))
                    If Not objContract Is Nothing Then
                        m_lngToken = objContract.Id
                        m_strExchange = cboExchange.Text.Trim()
                        m_strMarket = cboMarket.Text.Trim()
                        Symbol = objContract.Symbol
                    Else
                        pstrError = "Contract details not found."
                    End If
                Else
                    pstrError = "Please select a valid contract."
                End If
            End If
        ElseIf (strMarketId = General.MKT_DERIVATIVE_VALUE OrElse strMarketId = General.MKT_CURRENCY_VALUE OrElse strMarketId = General.MKT_COMMODITIES_VALUE OrElse strMarketId = General.MKT_SLB_VALUE OrElse strMarketId = General.MKT_DEBT_VALUE OrElse strMarketId = General.MKT_ITP_VALUE) AndAlso _
                (cboContractType.Text.Trim() <> General.MENU_ITEM_CASH OrElse UtilityScript.GetExchangeId(cboExchange.Text.Trim()) <> General.EX_NSE_VALUE) Then
            ' Reached for derivative, currency, commodities, debt and ITP ids unless the row is
            ' Cash on NSE. A found contract fills expiry, instrument, strike and option type as
            ' well as token and symbol.
            If Not m_objBusinessLogic Is Nothing Then
                blnValid = ValidateContractBasedOnExchangeNMarket1(ctlContractSelector, CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(strMarketId))
                If blnValid Then
                    Dim objContract As ContractBase = GetContractBasedOnExchange1(ctlContractSelector, CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())))
                    If Not objContract Is Nothing Then
                        m_strExchange = cboExchange.Text.Trim()
                        m_strMarket = cboMarket.Text.Trim()
                        m_lngToken = objContract.Id
                        m_intExpiryDate = objContract.ExpiryDate
                        m_strExpiryDate = objContract.DisplayExpiryDate
                        Symbol = objContract.Symbol
                        InstrumentName = objContract.InstrumentName
                        StrikePrice = CStr(objContract.StrikePrice)
                        OptionType = objContract.OptionType
                    Else
                        pstrError = "Contract details not found."
                    End If
                Else
                    pstrError = "Please select a valid contract."
                End If
            End If
        ElseIf cboContractType.Text.Trim() = General.MENU_ITEM_CASH AndAlso _
                (strMarketId = General.MKT_DERIVATIVE_VALUE OrElse strMarketId = General.MKT_CURRENCY_VALUE) AndAlso _
                UtilityScript.GetExchangeId(cboExchange.Text.Trim()) = General.EX_NSE_VALUE Then
            If Not m_objBusinessLogic Is Nothing Then
                ' Cash on NSE for derivative or currency: both lookups receive 200 for derivative
                ' and 400 for currency in place of the market id. A found contract is tagged with
                ' General.SPREAD_SERIES.
                blnValid = ValidateContractBasedOnExchangeNMarket200(ctlContractSelector, CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(IIf(strMarketId = General.MKT_DERIVATIVE_VALUE, "200", "400")))
                If blnValid Then
                    Dim objContract As ContractBase = GetContractBasedOnExchange200(ctlContractSelector, CInt(UtilityScript.GetExchangeId(cboExchange.Text.Trim())), CInt(IIf(strMarketId = General.MKT_DERIVATIVE_VALUE, 200, 400)))
                    If Not objContract Is Nothing Then
                        m_strExchange = cboExchange.Text.Trim()
                        m_strMarket = cboMarket.Text.Trim()
                        m_lngToken = objContract.Id
                        m_intExpiryDate = objContract.ExpiryDate
                        m_strExpiryDate = objContract.DisplayExpiryDate
                        Symbol = objContract.Symbol
                        InstrumentName = objContract.InstrumentName
                        StrikePrice = CStr(objContract.StrikePrice)
                        OptionType = objContract.OptionType
                        Series = General.SPREAD_SERIES
                    Else
                        pstrError = "Contract details not found."
                    End If
                Else
                    pstrError = "Please select a valid contract."
                End If
            End If
        End If
        Return blnValid
    End Function

    Public Sub InitializeControl()
        ClearControls()
    End Sub

    ''' <summary>
    ''' On Enter, MyKeyDown is raised before the combo texts are cached, so handlers still see the
    ''' previous m_strExchange and m_strMarket.
    ''' </summary>
    Private Sub ScriptAddControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Return Then
            RaiseEvent MyKeyDown(e)
            m_strExchange = cboExchange.Text
            m_strMarket = cboMarket.Text
        End If
    End Sub

    ''' <summary>
    ''' Accepts digits, ASCII letters and backspace (8) and swallows every other key; for example,
    ''' "-" (45) and a space (32) are rejected. AlphaNumericSeries_KeyPress allows the same set.
    ''' </summary>
    Private Sub AlphaNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim intKeyAscii As Integer = 0
        intKeyAscii = Asc(e.KeyChar)
        Select Case intKeyAscii
            Case 48 To 57, 65 To 90, 97 To 122, 8
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub AlphaNumericSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim intKeyAscii As Integer = 0
        intKeyAscii = Asc(e.KeyChar)
        Select Case intKeyAscii
            Case 48 To 57, 65 To 90, 97 To 122, 8
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds both combos for the new contract type. For a single-leg frmScripAddNew parent with
    ''' cboExchange enabled, the default exchange text is applied. The final SelectedIndex = 0 then
    ''' raises cboExchange_SelectedIndexChanged when the index changes, which rebuilds the market
    ''' list; on an empty exchange combo that assignment throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub cboContractType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboContractType.SelectedIndexChanged
        PopulateControls()
        If cboContractType.Text.Trim() = General.MENU_ITEM_CASH Then
            ' Cash drops ZALVITRO and MCX from the exchange list. This has to come after
            ' PopulateControls, which refills the combos.
            cboExchange.Items.Remove(General.EX_ZALVITRO)
            cboExchange.Items.Remove(General.EX_MCX)
        End If
        If Not CType(Me.ParentForm, frmScripAddNew) Is Nothing Then
            If cboExchange.Enabled AndAlso CType(Me.ParentForm, frmScripAddNew).mintNumberOfLegs = 1 Then
                cboExchange.Text = m_strDefaultExchange
            End If
        End If
        cboExchange.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Both ids stay 0 when business logic or UtilityScript is missing, and the parent's active
    ''' market watch runs the search with whatever ids result. The cast and the call need a
    ''' frmScripAddNew parent.
    ''' </summary>
    Private Sub btnSecuritySearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSecuritySearch.Click
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        If Not m_objBusinessLogic Is Nothing AndAlso Not UtilityScript Is Nothing Then
            intExchangeId = UtilityScript.GetExchangeId(cboExchange)
            intMarketId = UtilityScript.GetMarketId(cboMarket)
        End If
        CType(Me.ParentForm, frmScripAddNew).setActiveMW.ScriptSearch(intExchangeId, intMarketId)
    End Sub

    ''' <summary>
    ''' Hides the parent form and resizes the dock host panel: 80 pixels when this control is at
    ''' least 1600 pixels wide, 77 below that, so a width of 1599 gives 77. m_blnScripAddOpen is
    ''' then cleared.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.ParentForm.Hide()
        If Not Me.Width < 1600 Then
            MainFormInstance.ctlDockHost.pnlScripAdd.Height = 80
        Else
            MainFormInstance.ctlDockHost.pnlScripAdd.Height = 77
        End If
        If m_blnScripAddOpen Then
            m_blnScripAddOpen = False
        End If
    End Sub
End Class

' Declares the form's index enums and delegates and implements its right-click actions on the
' multi-leg market watch. Each enum member is a positional index, and a trailing SIZE member gives
' the slot count that a row or a file line is checked against. Most actions find the selected leg
' by splitting its key token^exchange^market on "^", then resolve the contract through
' ScripMaster.GetScript. They then open a web page, an alert form or the option aid window. The
' add-from-file action gathers every contract in a ScriptCollection and passes it to
' AddSearchedScrips only after the whole file has been read.
Imports GUI
Imports GUI.CommonFunctions
Imports System.Web
Imports Constants
Imports Constants.FieldConstants
Imports SearchControl
Imports AxSHDocVw
Imports WindowsFormsIntegration
Imports Utilities
Imports SocketConnection.ClientSocketHelper
Imports ObjectListView
Imports MultiLegMW.MarketWatchData
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Collections.Concurrent
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing.Printing

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Global Types"
    ''' <summary>
    ''' Callers pass True to show the header and False to hide it; TitleBarDisplayEventHandler below
    ''' uses the same Boolean convention for the title bar.
    ''' </summary>
    Public Delegate Sub HeaderDisplayEventHandler(ByVal pblnShowHeader As Boolean)
    Public Delegate Sub TitleBarDisplayEventHandler(ByVal PblnDisplayTitleBar As Boolean)
    Public Delegate Sub OnScriptsAddedEventHandler(ByVal pstrKeys As String)


#End Region

#Region "Constants"
    ''' <summary>
    ''' Positional indexes into a market-watch column row, with SIZE giving the slot count; members
    ''' depend on their order, so inserting one shifts every later index.
    ''' </summary>
    Public Enum MW_COLUMN_INFO
        MWFID = 0
        MWFFieldId
        MWFLegId

        MWFPosition
        SFDisplayName
        FormulaText
        MWFFIELD3
        SFTypeAlign
        SFTypeHidden
        SFDataType
        SFPosition

        MWFSortOrder
        MWFSortSequence
        MWFROWSTATE

        SIZE
    End Enum

    ''' <summary>
    ''' Positional indexes into a market-watch definition row, where SIZE, the last member, equals
    ''' the number of preceding slots.
    ''' </summary>
    Public Enum MW_INFO
        MWID = 0
        MWUSID
        MWName
        MWSegmentId
        MWFormat

        MWCreatedBy
        MWCreatedAt
        MWLastUpdatedBy
        MWLastUpdatedAt

        MWFIELD1
        MWFIELD2
        MWFIELD3
        MWFIELD4
        MWROWSTATE
        MWType
        MWAdmin
        MWNoOfLegs
        MWSortType
        MWSortFrequency
        SIZE
    End Enum

    ''' <summary>
    ''' SIZE is set to 6 explicitly so that Precision can follow it at index 5, right after RowState
    ''' at 4, and the row still has 6 slots.
    ''' </summary>
    Public Enum MW_TOKEN_INFO
        Id = 0
        ExchangeId
        SegmentId
        Token
        RowState
        SIZE = 6
        Precision = 5
    End Enum

    ''' <summary>
    ''' Column indexes of the leg grid; SIZE comes out as 12, one past RowState at 11.
    ''' </summary>
    Private Enum LegGridColumns
        Id = 0
        Key
        Exchange
        Market
        Token
        Symbol
        Instrument
        ExpiryDate
        StrikePrice
        OptionType
        LegNo
        RowState
        SIZE
    End Enum

    ''' <summary>
    ''' Layout of a 3-field import line (exchange, market, token), and SIZE = 3 is the field count
    ''' miAddFromFile matches against.
    ''' </summary>
    Private Enum DefaultScripFileFields
        Exchange = 0
        Market
        Token
        SIZE
    End Enum

    ''' <summary>
    ''' Layout of the 8-field import line; SIZE = 8 picks this layout in miAddFromFile, so the field
    ''' order in the file must match this order.
    ''' </summary>
    Private Enum ScripFileFields
        Exchange = 0
        Market
        Token
        Instrument
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        SIZE
    End Enum

#End Region

#Region "Right Click Menu actions"

    ''' <summary>
    ''' Adds the contracts listed in a chosen file. Each line holds 8 comma-separated fields, 3
    ''' fields (exchange, market, token) or a single ZALVITRO scrip code. If any line cannot be matched,
    ''' a message is shown and none of the file's contracts are added.
    ''' </summary>
    Private Sub miAddFromFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddScripsFromFile.Click
        Dim lobjSR As System.IO.StreamReader = Nothing
        Dim lobjScripts As New Utilities.ScriptCollection

        ofdAddScripts.Multiselect = False
        ' The dialog opens on the path stored in settings, and nothing in this method writes the
        ' chosen path back.
        ofdAddScripts.FileName = My.Settings.MWAddScripts_File_Path

        If ofdAddScripts.ShowDialog() = DialogResult.OK Then

            Try

                Dim lobjScript As Utilities.IScript = Nothing
                lobjSR = New System.IO.StreamReader(ofdAddScripts.FileName)


                ' Peek returns -1 only at the end of the stream, so the loop reads until every
                ' line is consumed.
                While Not lobjSR.Peek = -1
                    Dim lstrPerLine As String = lobjSR.ReadLine
                    lobjScript = Nothing
                    ' Blank or whitespace-only lines are skipped without counting as unmatched
                    ' contracts.
                    If Not lstrPerLine Is Nothing AndAlso lstrPerLine.Trim.Length > 0 Then
                        ' Split does not trim fields, and a trailing comma adds an empty field, so
                        ' "A,B,123," gives 4 fields and matches no layout, which makes the line
                        ' unmatched.
                        Dim larrFields() As String = lstrPerLine.Split(",")
                        If Not larrFields Is Nothing Then
                            Dim lintExchangeId As Integer
                            If larrFields.Length = ScripFileFields.SIZE Then


                                lintExchangeId = CInt(SFE.GetExchangeId(larrFields(ScripFileFields.Exchange)))
                                ' An exchange that does not resolve to a positive id leaves
                                ' lobjScript as Nothing, so the line is reported as not found.
                                If lintExchangeId > 0 Then
                                    Dim lintMarketId As Integer = CInt(SFE.GetMarketId(larrFields(ScripFileFields.Market)))
                                    ' The expiry text is converted to the long date form the
                                    ' lookup expects, then passed on as a string.
                                    Dim llngExpiryDate As Long = CLng(ScripMaster.GetLongExpiryDateForScript(lintExchangeId, larrFields(ScripFileFields.ExpiryDate), CStr(lintMarketId)))
                                    Dim lstrStrikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(larrFields(ScripFileFields.StrikePrice), lintMarketId)
                                    ' A strike that resolves to blank is replaced by the zero
                                    ' string so that the lookup still receives a value.
                                    If lstrStrikePrice.Trim.Length = 0 Then
                                        lstrStrikePrice = StringConstants.STR_ZERO
                                    End If
                                    ' A ZALVITRO equity line with a blank instrument carries a ZALVITRO
                                    ' scrip code in the token column.
                                    If lintExchangeId = General.EX_ZALVITRO_VALUE AndAlso lintMarketId = General.MKT_EQUITY_VALUE AndAlso larrFields(ScripFileFields.Instrument).Trim.Length = 0 Then
                                        lobjScript = ScripMaster.GetSecurityWithZalvitroScripCode(larrFields(ScripFileFields.Token))
                                    Else
                                        lobjScript = ScripMaster.GetScript(lintExchangeId, lintMarketId, larrFields(ScripFileFields.Token), larrFields(ScripFileFields.Symbol), llngExpiryDate.ToString(), lstrStrikePrice, larrFields(ScripFileFields.OptionType), larrFields(ScripFileFields.Instrument))
                                    End If
                                End If
                            ElseIf larrFields.Length = DefaultScripFileFields.SIZE Then
                                ' In the 3-field form the token must be numeric; CLng throws on
                                ' anything else, and the exception handler below takes over.
                                lintExchangeId = CInt(SFE.GetExchangeId(larrFields(DefaultScripFileFields.Exchange)))
                                Dim lintMarketId As Integer = CInt(SFE.GetMarketId(larrFields(DefaultScripFileFields.Market)))
                                lobjScript = ScripMaster.GetScriptByToken(lintExchangeId, CLng(larrFields(DefaultScripFileFields.Token)), lintMarketId, False)
                            ElseIf larrFields.Length = 1 Then
                                lobjScript = ScripMaster.GetSecurityWithZalvitroScripCode(larrFields(0))
                            End If
                            If Not lobjScript Is Nothing Then
                                lobjScripts.Add(lobjScript)
                            Else
                                CommonDialog.MyMessage.Show(Language.SearchConstants.CONTRACT_NOT_FOUND, MySettings, Me.Text, CommonDialog.CustomDialogIcons.Invalid)
                                ' Exit Sub inside the Try still runs the Finally block, so the
                                ' reader is closed, but the add step below is skipped and none of
                                ' the collected contracts are added.
                                Exit Sub
                            End If

                        End If
                    End If
                End While
            Catch lobjException As System.Exception
                ' After an exception the method does not exit, so the contracts collected before
                ' the failing line are still added by the block below.
                Infrastructure.Logger.WriteLog("Problem in Add Scrips From File. Error:" & lobjException.Message)
            Finally
                If Not lobjSR Is Nothing Then
                    lobjSR.Close()
                    lobjSR = Nothing
                End If
            End Try
            Try
                ' All contracts are added in one call and only then are colours refreshed; any
                ' error here is swallowed by the empty Catch.
                Me.AddSearchedScrips(Nothing, lobjScripts, False)
                Me.RefreshColorSettings()
                lobjScripts.Clear()
                lobjScripts = Nothing
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected leg's key as token^exchange^market. Returns the ZALVITRO token or the NSE
    ''' symbol, or an empty string for other exchanges, for no selected row, or on any error.
    ''' pintExchangeId is set before the exchange test, so it is filled even when the result is
    ''' empty.
    ''' </summary>
    Private Function GetCurrentScripId(ByRef pintExchangeId As Integer) As String
        Try
            ' When the grid has no row info for the stored selected row id, the method returns
            ' empty without reading the key.
            If Not midMultiLegMW.GetRowInfo(mintCurrentlySelectedLegRowId) Is Nothing Then
                Dim lstrScripInfo As String = Me.mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
                If Not lstrScripInfo Is Nothing Then
                    Dim larrScripInfo() As String = lstrScripInfo.Split("^"c)
                    ' For a key such as "22^1^3", the token is 22, pintExchangeId becomes 1 and
                    ' the market is 3; a non-numeric exchange part throws here, and pintExchangeId
                    ' then keeps its old value.
                    pintExchangeId = CInt(larrScripInfo(1))
                    If larrScripInfo(1) = Constants.General.EX_ZALVITRO_VALUE Then
                        If larrScripInfo(2) <> Constants.General.MKT_SLB_VALUE Then
                            ' ZALVITRO SLB rows resolve to a different contract type, so they are cast
                            ' separately.
                            Dim lobjScript As Utilities.SecurityBase = CType(ScripMaster.GetScript(CInt(larrScripInfo(1)), CLng(larrScripInfo(0)), CInt(larrScripInfo(2))), Utilities.SecurityBase)
                            ' If GetScript returns Nothing, or the key has fewer than three parts,
                            ' the resulting exception is caught and the method returns empty.
                            Return lobjScript.Token
                        Else
                            Dim lobjSLBContract As Utilities.SLBContract = CType(ScripMaster.GetScript(CInt(larrScripInfo(1)), CLng(larrScripInfo(0)), CInt(larrScripInfo(2))), Utilities.SLBContract)
                            Return lobjSLBContract.Token
                        End If
                    ElseIf larrScripInfo(1) = Constants.General.EX_NSE_VALUE Then
                        Dim lobjScript As Utilities.SecurityBase = CType(ScripMaster.GetScript(CInt(larrScripInfo(1)), CLng(larrScripInfo(0)), CInt(larrScripInfo(2))), Utilities.SecurityBase)
                        Return lobjScript.Symbol
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            End If
            Return String.Empty
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Each corporate-info handler differs only in the source constant it passes, and an empty id
    ''' from GetCurrentScripId makes it return without any message.
    ''' </summary>
    Private Sub miCorporateInfoZalvitro(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim lintExchangeId As Integer
        Dim lstrToken As String = GetCurrentScripId(lintExchangeId)
        If String.IsNullOrEmpty(lstrToken) Then
            Exit Sub
        End If
        ' GetCorporateActionLink builds the page address from the source, the exchange id and the
        ' id string, and STR_BLANK fills both the key argument and the page title.
        Global.GUI.CommonFunctions.ShowWebPage(frmCorporateInfo.GetCorporateActionLink(StringConstants.ZALVITROIndia, lintExchangeId, lstrToken, STR_BLANK), STR_BLANK)
    End Sub
    Private Sub miCorporateInfoMoneyControl(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintExchangeId As Integer
        Dim lstrToken As String = GetCurrentScripId(lintExchangeId)
        If String.IsNullOrEmpty(lstrToken) Then
            Exit Sub
        End If
        Global.GUI.CommonFunctions.ShowWebPage(frmCorporateInfo.GetCorporateActionLink(StringConstants.MoneyControl, lintExchangeId, lstrToken, STR_BLANK), STR_BLANK)
    End Sub
    Private Sub miCorporateInfoICICIDirect(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintExchangeId As Integer
        Dim lstrToken As String = GetCurrentScripId(lintExchangeId)
        If String.IsNullOrEmpty(lstrToken) Then
            Exit Sub
        End If
        Global.GUI.CommonFunctions.ShowWebPage(frmCorporateInfo.GetCorporateActionLink(StringConstants.ICICIDirect, lintExchangeId, lstrToken, STR_BLANK), STR_BLANK)
    End Sub
    Private Sub miCorporateInfoIIFL(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintExchangeId As Integer
        Dim lstrToken As String = GetCurrentScripId(lintExchangeId)
        If String.IsNullOrEmpty(lstrToken) Then
            Exit Sub
        End If
        Global.GUI.CommonFunctions.ShowWebPage(frmCorporateInfo.GetCorporateActionLink(StringConstants.IIFL, lintExchangeId, lstrToken, STR_BLANK), STR_BLANK)
    End Sub
    Private Sub miCorporateInfoEquityIntelligence(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintExchangeId As Integer
        Dim lstrToken As String = GetCurrentScripId(lintExchangeId)
        If String.IsNullOrEmpty(lstrToken) Then
            Exit Sub
        End If
        Global.GUI.CommonFunctions.ShowWebPage(frmCorporateInfo.GetCorporateActionLink(StringConstants.EquityIntelligenceCap, lintExchangeId, lstrToken, STR_BLANK), STR_BLANK)
    End Sub
    ''' <summary>
    ''' Annual reports open only for ZALVITRO contracts outside the SLB market. Every other case shows
    ''' the record-not-available message.
    ''' </summary>
    Private Sub miCorporateInfoAnnualReports(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjContractBase As Utilities.SecurityBase
        ' This reads the key directly, without the row-info check in GetCurrentScripId and without
        ' a Try, so a short or non-numeric key raises an exception here.
        Dim Key As String = Me.mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
        If Not Key Is Nothing Then
            Dim larrShareInfo() As String = Key.Split("^"c)
            If larrShareInfo(1) = General.EX_ZALVITRO_VALUE Then
                If larrShareInfo(2) = General.MKT_SLB_VALUE Then
                    Global.GUI.CommonFunctions.ShowInformationMessage(Me, Language.SearchConstants.RECORD_NOT_AVAILABLE, MySettings, Me.Text, MessageBoxIcon.Asterisk)
                    Exit Sub
                Else
                    lobjContractBase = CType(ScripMaster.GetScript(CInt(larrShareInfo(1)), CLng(larrShareInfo(0)), CInt(larrShareInfo(2))), Utilities.SecurityBase)
                End If
            Else
                Global.GUI.CommonFunctions.ShowInformationMessage(Me, Language.SearchConstants.RECORD_NOT_AVAILABLE, MySettings, Me.Text, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            If Not lobjContractBase Is Nothing Then
                ' Unlike the other corporate-info actions, this one passes the full key as well
                ' and uses the symbol as the page title; a Nothing contract shows nothing.
                Global.GUI.CommonFunctions.ShowWebPage(frmCorporateInfo.GetCorporateActionLink(StringConstants.AnnualReports, CInt(larrShareInfo(1)), lobjContractBase.Symbol, Key), lobjContractBase.Symbol)
            End If
        End If
    End Sub

    Private Sub miAddAlerts(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lstrKey As String = midMultiLegMW.GetCurrentKey()
        ' The market-watch key is converted to the alert form's key format before the alert form
        ' receives it.
        Dim lstrAlertKey As String = GlobalCollections.ConvertMWKeyTo_AlertKey(lstrKey)

        Dim lfrmUserAlert As frmUserAlerts = New frmUserAlerts()
        ' ADD_MODE as the alert id opens the form for a new alert rather than an existing one.
        lfrmUserAlert.UserAlertId = General.ADD_MODE

        lfrmUserAlert.Key = lstrAlertKey
        ' The owner is set only when forms run in separate windows, and Show keeps the alert form
        ' modeless.
        If FORMS_IN_DIFFERENT_WINDOWS Then

            lfrmUserAlert.Owner = Me

        End If

        lfrmUserAlert.Show()

    End Sub
    Private Sub miOptionAid(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only markets numbered above the equity market are treated as possible derivatives, and
        ' the contract comes from the current exchange, token and market fields rather than from
        ' the leg key.
        If mintCurrentMarket > General.MKT_EQUITY_VALUE Then
            Dim lobjContractBase As Utilities.ContractBase = Nothing
            lobjContractBase = CType(ScripMaster.GetScript(CInt(SFE.GetExchangeId(mstrCurrentExchange)), mlngCurrentTokenNo, mintCurrentMarket), Utilities.ContractBase)
            ' A contract qualifies only when its option type is neither blank nor _OT_ED_Value;
            ' any other contract gets the NOT_A_DERIVATIVE message.
            If Not lobjContractBase Is Nothing AndAlso lobjContractBase.OptionType <> STR_BLANK AndAlso lobjContractBase.OptionType <> _OT_ED_Value Then

                ' The option aid form is a single shared instance, so the contract is passed only
                ' when the form is first created, and a form that is already open is just brought
                ' to the front with its earlier contract.
                If gfrmOptionAid Is Nothing Then
                    gfrmOptionAid = New frmOptionAid
                    If FORMS_IN_DIFFERENT_WINDOWS Then
                        gfrmOptionAid.Owner = Me
                        gfrmOptionAid.IS_OpenInTab = False
                    End If
                    gfrmOptionAid.Show()
                    ' setExchangeMarket runs after Show and takes the key as id, exchange id and
                    ' market id joined by KEY_SEPARATOR.
                    gfrmOptionAid.setExchangeMarket(CStr(lobjContractBase.Id) & StringConstants.KEY_SEPARATOR & CStr(lobjContractBase.ExchangeId) & StringConstants.KEY_SEPARATOR & CStr(lobjContractBase.MarketId), lobjContractBase)
                Else
                    gfrmOptionAid.BringToFront()
                End If
            Else
                CommonDialog.MyMessage.Show(Language.MultiLegMW1.NOT_A_DERIVATIVE, MySettings, Me.Text, CommonDialog.CustomDialogIcons.Invalid)
            End If
        Else
            CommonDialog.MyMessage.Show(Language.SearchConstants.NOT_A_DERIVATIVE_SCRIPT, MySettings, Me.Text, CommonDialog.CustomDialogIcons.Invalid)
        End If
    End Sub
#End Region

#Region "Class variable declaration"
    ''' <summary>
    ''' Row id of the selected leg; GetCurrentScripId checks it against the grid's row info before
    ''' it reads the leg key.
    ''' </summary>
    Private mintCurrentlySelectedLegRowId As Integer
#End Region
End Class

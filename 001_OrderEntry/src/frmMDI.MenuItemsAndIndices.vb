' Menu handlers and helpers of the MDI main window. Each menu handler passes Nothing to an Open
' routine; the KeyEventArgs argument of those routines is never read here. Most Open routines
' check IsFormAlreadyOpen, or create the form and attach it as an MDI child and/or an owned window
' depending on g_blnISTabAllowed. A second group keeps one IndexInfoControl per index tag in
' GetIndexInfoPanel: controls are added from the context menu that setIndicesmenu builds, restored
' from the comma-separated g_strOpenIndices, and written back by GetIndicesByTag. Live values
' arrive through UpdateIndexControl and UpdateIndexForms, RefreshIndicesCollection pulls current
' values on request, and GetConcizeIndexMessageString builds start or stop messages for every
' shown index. The focus helpers choose which window gets focus after order entry, and OpenHelp
' closes the help process it launched before starting another.
Imports System.Text
Imports System.Math
Imports Utilities.UtilitiesModule
Imports Utilities.UtilitiesHelper
Imports CommonFunctions.OrderType
Imports System.Collections.Generic
Imports System.Configuration
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Infrastructure
Imports System.Resources
Imports System.Windows.Forms
Imports Utilities
Imports CommonDialog

Partial Public Class frmMDI 'The mdi containing all the forms
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' Multi-leg form that the focus helpers fall back to; when set, it is also published as
    ''' g_frmActiveMultiLegForm before it is focused.
    ''' </summary>
    Dim mfrmActiveMultiLegTabBasedForm_1 As frmMultiLegMW_1
    ''' <summary>
    ''' When True and no overlapping order-entry parent is visible, the focus helpers send focus to
    ''' the selected list-order tab instead of the multi-leg form.
    ''' </summary>
    Dim mblnIsOpentab As Boolean
    ''' <summary>
    ''' Public flag that MenuItem15_Click1 sets to True before it opens the alert messages.
    ''' </summary>
    Public msgtype As Boolean
    ''' <summary>
    ''' Process id returned by Shell for the help application; zero means no launched help process
    ''' is known.
    ''' </summary>
    Dim miHelpApplictionProcessId As Integer
    ''' <summary>
    ''' Start time of the process in miHelpApplictionProcessId, kept so that a later id lookup can
    ''' tell the same process from one that reused the id.
    ''' </summary>
    Dim mdtHelpApplicationStartTime As DateTime

#Region "MCX Contract Search"
    Private Sub MenuItem12_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenMcxContractSearch(Nothing)
    End Sub
    ''' <summary>
    ''' Acts only when the active MDI child is exactly frmMultiLegMW_1; the type test uses Is on
    ''' GetType, so a form derived from it is not matched.
    ''' </summary>
    Private Sub OpenMcxContractSearch(ByVal e As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType() Is GetType(frmMultiLegMW_1) Then
                ' Opens the multi-leg window's contract search preset to the MCX exchange and
                ' commodities market constants.
                DirectCast(Me.ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(Constants.General.EX_MCX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            End If
        End If
    End Sub
#End Region

#Region "DGCX Contract Search"
    Private Sub MenuItem14_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenDgcxContractSearch(Nothing)
    End Sub
    Private Sub OpenDgcxContractSearch(ByVal e As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType() Is GetType(frmMultiLegMW_1) Then
                ' Same as the MCX search, but with the DGCX exchange constant.
                DirectCast(Me.ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(Constants.General.EX_DGCX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            End If
        End If
    End Sub
#End Region

#Region "User Configuration"
    Private Sub MenuItem15_Click(ByVal sender As Object, ByVal e As EventArgs)
        Openuserconfig(Nothing)
    End Sub

    Private Sub Openuserconfig(ByVal e As KeyEventArgs)
        ' When the list is already open, nothing more is done here; only a new instance is created
        ' and shown.
        If IsFormAlreadyOpen(GetType(frmListUserConfiguration), True, False, False) Then
        Else
            Dim frmObj_listOrder As New frmListUserConfiguration()
            ' The form becomes an MDI child only when tabs are allowed; otherwise it is shown as a
            ' free top-level window.
            If g_blnISTabAllowed = True Then
                frmObj_listOrder.MdiParent = Me
            End If
            frmObj_listOrder.Show()
        End If
    End Sub
#End Region


#Region "Sms/Mail Aleart"
    Private Sub MenuItem15_Click1(ByVal sender As Object, ByVal e As EventArgs)
        msgtype = True
        OpenAdminUserAlertMessages(Nothing)
    End Sub

    Private Sub mnuSmsMailAlert_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenAdminUseralertMessage(Nothing)
    End Sub

    Private Sub OpenAdminUseralertMessage(ByVal e As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmSMSMailUserAlert), True, False, False) Then
        Else
            Dim frmObj_smsMail As New frmSMSMailUserAlert()
            ' In tab mode the alert form is made an owned window of the MDI form rather than an
            ' MDI child, so it stays above the main window and minimizes with it.
            If g_blnISTabAllowed = True Then
                If frmObj_smsMail.Owner Is Nothing Then
                    frmObj_smsMail.Owner = g_frmMDI
                End If
            End If
            frmObj_smsMail.Show()
        End If
    End Sub
#End Region
#Region "Put Focus On ListOrders"

    Public Sub HideOrderEntryControl(ByVal pblnOrderSent As Boolean)
        ' The order-entry control is hidden only when an order was actually sent; focus is moved
        ' in every case.
        If pblnOrderSent Then
            GetOrderEntryUserControl.Hide()
        End If
        ' Focus priority: first the overlapping order-entry parent form if it is visible, then the
        ' selected list-order tab, and otherwise the remembered multi-leg form.
        If g_blnORDERENTRYCANOVERLAP AndAlso g_frmORDERENTRYUCDFPARENTFORM IsNot Nothing AndAlso g_frmORDERENTRYUCDFPARENTFORM.Visible Then
            g_frmORDERENTRYUCDFPARENTFORM.Focus()
        ElseIf mblnIsOpentab = True Then
            If GETListOrderForm IsNot Nothing Then
                ' Looks up the form of the currently selected list-order tab; it is focused only
                ' if it exists and is visible.
                Dim frmListOrderObj As frmListOrders = CType(GETListOrderForm(GETSelectedListOrderTabID()), frmListOrders)
                If frmListOrderObj IsNot Nothing Then
                    If frmListOrderObj.Visible Then
                        frmListOrderObj.Focus()
                    End If
                End If
            End If
        Else
            If mfrmActiveMultiLegTabBasedForm_1 IsNot Nothing Then
                g_frmActiveMultiLegForm = mfrmActiveMultiLegTabBasedForm_1
                g_frmActiveMultiLegForm.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives native focus to hwnd, or, when hwnd is IntPtr.Zero, to the visible active MDI child,
    ''' or else to the MDI window itself. No return value is assigned, so the result is IntPtr.Zero.
    ''' </summary>
    Public Function Putfocus(ByVal hwnd As IntPtr) As IntPtr
        If hwnd <> IntPtr.Zero Then
            SetFocus(hwnd)
        Else
            If g_frmMDI.ActiveMdiChild IsNot Nothing AndAlso g_frmMDI.ActiveMdiChild.Visible AndAlso g_frmMDI.ActiveMdiChild.Handle <> IntPtr.Zero Then
                SetFocus(g_frmMDI.ActiveMdiChild.Handle)
            Else
                SetFocus(g_frmMDI.Handle)
            End If
        End If

    End Function


    ''' <summary>
    ''' Follows the same priority as HideOrderEntryControl, but uses the native Putfocus for the
    ''' overlapping parent and the multi-leg form. It adds a final fallback to the active MDI child
    ''' when no multi-leg form is remembered.
    ''' </summary>
    Public Sub setFocusToOrdFormParent()

        If g_blnORDERENTRYCANOVERLAP AndAlso g_frmORDERENTRYUCDFPARENTFORM IsNot Nothing AndAlso g_frmORDERENTRYUCDFPARENTFORM.Visible Then
            Putfocus(g_frmORDERENTRYUCDFPARENTFORM.Handle)
        ElseIf mblnIsOpentab = True Then
            If GETListOrderForm IsNot Nothing Then
                Dim frmListOrderObj As frmListOrders = CType(GETListOrderForm(GETSelectedListOrderTabID()), frmListOrders)
                If frmListOrderObj IsNot Nothing Then
                    If frmListOrderObj.Visible Then
                        frmListOrderObj.Focus()
                    End If
                End If
            End If
        Else
            If mfrmActiveMultiLegTabBasedForm_1 IsNot Nothing Then
                g_frmActiveMultiLegForm = mfrmActiveMultiLegTabBasedForm_1
                Putfocus(g_frmActiveMultiLegForm.Handle)
            Else
                If Me.ActiveMdiChild IsNot Nothing Then
                    Putfocus(Me.ActiveMdiChild.Handle)
                End If
            End If
        End If

    End Sub
#End Region

#Region "NMCE Data Rectification"
    Private Sub MenuItem16_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenErrorRectification(Nothing)
    End Sub

    Private Sub OpenErrorRectification(ByVal e As KeyEventArgs)
        ' Nothing is opened unless a multi-leg form is active.
        If g_frmActiveMultiLegForm Is Nothing Then
            Exit Sub
        End If

        ' The rectification form is offered only when the current exchange id equals the NMCE
        ' constant; for any other exchange the call does nothing.
        If g_objExchangeInfo.GetExchangeId(g_blnISTRADEPAD) = Constants.General.EX_NMCE_VALUE Then
            If IsFormAlreadyOpen(GetType(frmErrorRectification), True, False, False) Then
                Exit Sub
            End If
            Dim frmObj_errorRectifiaction As New frmErrorRectification()
            If g_blnISTabAllowed = True Then
                If frmObj_errorRectifiaction.Owner Is Nothing Then
                    frmObj_errorRectifiaction.Owner = g_frmMDI
                End If
            End If
            frmObj_errorRectifiaction.Show()
        End If
    End Sub
#End Region


#Region "Help"
    Private Sub mnuFAQHelp_Click()
        OpenHelp(Nothing)
    End Sub

    Public Sub OpenHelp(ByVal pobjEvents As KeyEventArgs)
        ' FileNameExe is the default executable name, used whenever the config value cannot be
        ' read.
        Dim strExeName As String = FileNameExe
        ' Before launching a new instance, kills the help process started earlier, but only if the
        ' process found under the saved id has the saved start time. This avoids killing an
        ' unrelated process that reused the id.
        If miHelpApplictionProcessId > 0 Then
            Try
                Dim appProcess As Process = System.Diagnostics.Process.GetProcessById(miHelpApplictionProcessId)
                If (Not appProcess Is Nothing) AndAlso appProcess.StartTime = mdtHelpApplicationStartTime Then
                    appProcess.Kill()
                Else
                    miHelpApplictionProcessId = 0
                End If
            Catch ex As Exception
                miHelpApplictionProcessId = 0
            End Try
        End If
        Try
            Dim myAppSettings As AppSettingsReader = New AppSettingsReader()
            'Get the key from config file
            strExeName = myAppSettings.GetValue(KEY_HELPFILE, GetType(String))
        Catch ex As Exception
            strExeName = FileNameExe
        End Try
        ' Shell is called with Wait set to False, so it returns at once with the new process id.
        ' The command is HELP_COMMAND_PREFIX followed by the startup folder, a backslash and the
        ' executable name.
        miHelpApplictionProcessId = Shell(HELP_COMMAND_PREFIX & Application.StartupPath & BACKWARD_SLASH & strExeName, AppWinStyle.MaximizedFocus, False)
        Try
            ' Records the start time that pairs with the id for the kill check on the next call.
            ' DateTime.MinValue never equals a real start time, so a failed lookup prevents the
            ' next call from killing anything.
            mdtHelpApplicationStartTime = System.Diagnostics.Process.GetProcessById(miHelpApplictionProcessId).StartTime
        Catch ex As Exception
            mdtHelpApplicationStartTime = DateTime.MinValue
        End Try
    End Sub
#End Region

#Region "Shortcut Keys"
    Public Sub OpenKeyMap(ByVal pobjEvents As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(KeyMaps.frmListShortCutKeys), True, False, False) Then
        Else
            ' The shortcut-key list is built for the current user id. It is always both owned by
            ' and an MDI child of this window, regardless of the tab setting.
            Dim frmObj_ShortcutKey As New KeyMaps.frmListShortCutKeys(g_objUserInfo.UserId)
            frmObj_ShortcutKey.Owner = g_frmMDI
            frmObj_ShortcutKey.MdiParent = Me
            frmObj_ShortcutKey.Show()
        End If

    End Sub
#End Region


#Region "Custom Formula"

    Private Sub MenuItem28_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenFormula(Nothing)
    End Sub
    Private Sub OpenFormula(ByVal e As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmListFormula), True, False, False) Then
        Else
            Dim frmObj_formula As New frmListFormula()
            If g_blnISTabAllowed = True Then
                If frmObj_formula.Owner Is Nothing Then
                    frmObj_formula.Owner = g_frmMDI
                End If
            End If
            ' The formula list is always an MDI child; ownership is added only in tab mode.
            frmObj_formula.MdiParent = Me
            frmObj_formula.Show()
        End If
    End Sub

#End Region


#Region "Portfolio"
    Private Sub mnuPortPosition_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenPortPosition(Nothing)
    End Sub

    Private Sub OpenPortPosition(ByVal e As KeyEventArgs)
        Dim frmObj_Portfolio As Portfolio.frmPortfolio
        ' An already open position form is fetched and activated instead of opening a second one.
        If IsFormAlreadyOpen(GetType(Portfolio.frmPortfolio), True, False, False) Then
            frmObj_Portfolio = CType(GetOpenedForm(GetType(Portfolio.frmPortfolio)), Portfolio.frmPortfolio)
            frmObj_Portfolio.Activate()
        Else
            ' A new position form is created for the account in g_gstrACCOUNTNO.
            frmObj_Portfolio = New Portfolio.frmPortfolio(g_gstrACCOUNTNO)
            If g_blnISTabAllowed = True Then
                If frmObj_Portfolio.Owner Is Nothing Then
                    frmObj_Portfolio.Owner = g_frmMDI
                End If
            End If
            frmObj_Portfolio.MdiParent = Me
            frmObj_Portfolio.Show()
        End If
    End Sub


    Private Sub mnuPortfolio_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenPortfolio(Nothing)
    End Sub

    Public Sub OpenPortfolio(ByVal pobjEvent As KeyEventArgs)
        Dim frmObj_Portfolio As frmMypf
        ' Same single-instance pattern as the position form: reuse and activate, or create, own in
        ' tab mode, and attach as an MDI child.
        If IsFormAlreadyOpen(GetType(frmMypf), True, False, False) Then
            frmObj_Portfolio = CType(GetOpenedForm(GetType(frmMypf)), frmMypf)
            frmObj_Portfolio.Activate()
        Else
            frmObj_Portfolio = New frmMypf()
            If g_blnISTabAllowed = True Then
                If frmObj_Portfolio.Owner Is Nothing Then
                    frmObj_Portfolio.Owner = g_frmMDI
                End If
            End If
            frmObj_Portfolio.MdiParent = Me
            frmObj_Portfolio.Show()
        End If
    End Sub
#End Region

#Region "Portfolio Mapping"
    Private Sub mnuPortfolioMapping_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenPortfoliomapping(Nothing)
    End Sub

    Private Sub OpenPortfoliomapping(ByVal e As KeyEventArgs)
        Dim frmObj_Portfolio As Portfolio.frmPortfolioMapping
        ' Same single-instance pattern, with the mapping form created for g_gstrACCOUNTNO.
        If IsFormAlreadyOpen(GetType(Portfolio.frmPortfolioMapping), True, False, False) Then
            frmObj_Portfolio = CType(GetOpenedForm(GetType(Portfolio.frmPortfolioMapping)), Portfolio.frmPortfolioMapping)
            frmObj_Portfolio.Activate()
        Else
            frmObj_Portfolio = New Portfolio.frmPortfolioMapping(g_gstrACCOUNTNO)
            If g_blnISTabAllowed = True Then
                If frmObj_Portfolio.Owner Is Nothing Then
                    frmObj_Portfolio.Owner = g_frmMDI
                End If
            End If
            frmObj_Portfolio.MdiParent = Me
            frmObj_Portfolio.Show()
        End If
    End Sub
#End Region


#Region "Indice related routines"
    ''' <summary>
    ''' Pushes one Indices update into every visible IndexInfoControl on the index panel; hidden
    ''' controls and other control types are skipped. Any exception is logged rather than raised.
    ''' </summary>
    Public Sub UpdateIndexControl(ByVal pobjIndice As Utilities.UtilitiesHelper.Indices)
        'update index control's
        Try
            For Each objctrl As Control In GetIndexInfoPanel.Controls
                If Not objctrl Is Nothing AndAlso objctrl.GetType() Is GetType(IndexInfoControl) Then
                    If objctrl.Visible = True Then
                        DirectCast(objctrl, IndexInfoControl).UpdateIndexControl(pobjIndice)
                    End If
                End If
            Next
        Catch objException As Exception
            Logger.WriteLog("Error in UpdateIndexControl:" & objException.Message)
        End Try
    End Sub

    Public Sub UpdateIndexForms(ByVal pstrBroadCastMsg As String)
        'update index form every time a new record arrives
        Try
            ' Broadcast messages can arrive off the UI thread. The call is re-posted
            ' asynchronously to the form's thread with BeginInvoke, and this invocation returns at
            ' once.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of String)(AddressOf UpdateIndexForms), pstrBroadCastMsg)
                Exit Sub
            End If
            If g_frmINDXINFO IsNot Nothing Then
                ' The message reaches the index information form only while it is visible;
                ' otherwise it is dropped.
                If g_frmINDXINFO.Visible Then g_frmINDXINFO.MessageArrived(pstrBroadCastMsg)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in UpdateIndexForms:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a click on an index entry of the context menu built by setIndicesmenu. It adds a
    ''' control for that index unless one with the same tag exists, applies the saved font, and
    ''' subscribes to quotes when no subscription exists yet.
    ''' </summary>
    Public Sub IndiceMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        If sender IsNot Nothing Then
            Dim objIndiceCont As New IndexInfoControl()
            ' The sender must be an IndexInfoControl.IndiceMenuItem; its Indice supplies the name,
            ' label, value and indicative data.
            Dim objIndiceItem As IndexInfoControl.IndiceMenuItem = DirectCast(sender, IndexInfoControl.IndiceMenuItem)
            If IsIndiceAlreadyPresent(objIndiceItem.Indice.Name) Then Exit Sub
            objIndiceCont.IndiceNameTag = objIndiceItem.Indice.Name
            ' Dots in the label are replaced with spaces for display.
            objIndiceCont.IndiceNameText = objIndiceItem.Indice.Label.Replace(DOT, SPACE)
            objIndiceCont.IndiceNameValue = objIndiceItem.Indice.Value
            ' The indicative value is copied only when the flag equals FLAG_Y and differs from
            ' FLAG_N; every other flag stores FLAG_N in its place.
            If Not objIndiceItem.Indice.IndicativeFlag = FLAG_N AndAlso objIndiceItem.Indice.IndicativeFlag = FLAG_Y Then
                objIndiceCont.IndicativeValue = objIndiceItem.Indice.IndicativeValue
            Else
                objIndiceCont.IndicativeValue = FLAG_N
            End If
            ' The control is refreshed once with Nothing before it is docked at the top of the
            ' panel.
            objIndiceCont.UpdateIndexControl(Nothing)
            objIndiceCont.Dock = DockStyle.Top
            GetIndexInfoPanel.Controls.Add(objIndiceCont)
            Try
                If Not String.IsNullOrEmpty(g_strOpenIndices_IndexFont) Then
                    Dim strFontInfo() As String
                    ' The font setting is name, size and style separated by COMMA. For example,
                    ' "name,10,1" gives a 10-point bold font, because FontStyle.Bold is 1; Italic
                    ' is 2, Underline 4 and Strikeout 8.
                    strFontInfo = g_strOpenIndices_IndexFont.Split(COMMA)
                    Dim objFontStyle As FontStyle = FontStyle.Regular
                    ' Only a single style value is recognised. A combined value such as 3 (bold
                    ' plus italic), or a two-field setting, leaves the style Regular. A one-field
                    ' setting throws when it reads the size, and that is caught and logged below.
                    If strFontInfo.Length = 3 Then
                        objFontStyle = FontStyle.Regular
                        If strFontInfo(2) = CLng(FontStyle.Bold) Then
                            objFontStyle = objFontStyle Or FontStyle.Bold
                        ElseIf strFontInfo(2) = CLng(FontStyle.Italic) Then
                            objFontStyle = objFontStyle Or FontStyle.Italic
                        ElseIf strFontInfo(2) = CLng(FontStyle.Strikeout) Then
                            objFontStyle = objFontStyle Or FontStyle.Strikeout
                        ElseIf strFontInfo(2) = CLng(FontStyle.Underline) Then
                            objFontStyle = objFontStyle Or FontStyle.Underline
                        End If
                    End If

                    ' CSng parses the size with the current culture; a parse failure lands in the
                    ' catch below, and the font is left unchanged.
                    SetIndicesFont = New Font(strFontInfo(0), CSng(strFontInfo(1)), objFontStyle)
                End If
            Catch objException As Exception
                Logger.WriteLog("Culture information to set the font for Open Indices is incorrect.")
            End Try
            ' The index is looked up again by its trimmed, upper-cased tag to get the id, segment,
            ' source and name used in the subscription message.
            Dim strIndiceId As String = CType(g_ObjUtility.gobjIndicesByName.Item(objIndiceCont.IndiceNameTag.Trim.ToUpper), Utilities.UtilitiesHelper.Indices).Id
            Dim strExchangeId As String = CType(g_ObjUtility.gobjIndicesByName.Item(objIndiceCont.IndiceNameTag.Trim.ToUpper), Utilities.UtilitiesHelper.Indices).Segment
            Dim strSourceId As String = CType(g_ObjUtility.gobjIndicesByName.Item(objIndiceCont.IndiceNameTag.Trim.ToUpper), Utilities.UtilitiesHelper.Indices).Source
            Dim strIndiceName As String = CType(g_ObjUtility.gobjIndicesByName.Item(objIndiceCont.IndiceNameTag.Trim.ToUpper), Utilities.UtilitiesHelper.Indices).Name
            ' The id must convert to an integer. A subscription message is broadcast only when
            ' CheckIndicesSubscription reports none for this index quote, so repeated additions do
            ' not resubscribe.
            If Not CheckIndicesSubscription(QuoteType.IndexQuote, CInt(strIndiceId)) Then
                ' Message layout: prefix, user id, login key and then id, source, segment and name
                ' separated by PIPE.
                Dim strBroadCastMsg As String = BROADCAST_SHORT_STATUS_TXTQUOTESERVICE & g_objUserInfo.UserId & COMMA & g_objUserInfo.LoginKeyValue & COMMA & strIndiceId & PIPE & strSourceId & PIPE & strExchangeId & PIPE & strIndiceName
                BroadCastMessage(strBroadCastMsg)
            End If
            UpdateStatusMessage()

        End If
    End Sub

    ''' <summary>
    ''' Adds a control for a saved index name; SetIndiceByTag calls it while restoring. Unlike the
    ''' menu path, it sends no subscription and applies no font.
    ''' </summary>
    Public Sub AddIndice(ByVal pstrIndiceName As String)
        Dim objIndiceCont As New IndexInfoControl()

        Try
            ' The name is trimmed before the duplicate check and stored trimmed as the tag.
            If IsIndiceAlreadyPresent(pstrIndiceName.Trim) Then Exit Sub
            objIndiceCont.IndiceNameTag = pstrIndiceName.Trim
            ' Names that are not in gobjIndicesByName under their upper-cased form are skipped
            ' without adding a control.
            If g_ObjUtility.gobjIndicesByName.Item(objIndiceCont.IndiceNameTag.Trim.ToUpper) Is Nothing Then Exit Sub
            objIndiceCont.UpdateIndexControl(Nothing)
            objIndiceCont.Dock = DockStyle.Top
            GetIndexInfoPanel.Controls.Add(objIndiceCont)
        Catch objException As Exception
            Logger.WriteLog("Error in Adding index control:" & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Compares tags with plain string equality, so a difference in case or surrounding spaces
    ''' counts as a different index.
    ''' </summary>
    Public Function IsIndiceAlreadyPresent(ByVal pobjStrIndiceTag As String) As Boolean
        Dim blnPresent As Boolean = False
        For Each objCon As Control In GetIndexInfoPanel.Controls
            If objCon.GetType() Is GetType(IndexInfoControl) Then
                If CType(objCon, IndexInfoControl).IndiceNameTag = pobjStrIndiceTag Then
                    blnPresent = True
                    Exit For
                End If
            End If
        Next
        Return blnPresent
    End Function

    ''' <summary>
    ''' Builds one start message (pblnOpen True) or stop message (False) per tagged index on the
    ''' panel. It returns an empty array when the panel holds none.
    ''' </summary>
    Public Function GetConcizeIndexMessageString(Optional ByVal pblnOpen As Boolean = True) As String()
        Dim strInitialBroadcastMsg As String = FLAG_N
        Dim objArrList As New ArrayList()
        Dim strStart As String = FLAG_N
        If pblnOpen Then
            strInitialBroadcastMsg = BROADCAST_SHORT_STATUS_TXTQUOTESERVICE
        Else
            strInitialBroadcastMsg = BROADCAST_SHORT_STATUS_TXTQUOTESERVICESTOP
        End If
        Dim objIndices As Indices
        Dim objIndDisp As IndexInfoControl
        For Each objctrl As Control In GetIndexInfoPanel.Controls
            'assuming that panel will have all indexinfocontrol so not putting a check
            objIndDisp = DirectCast(objctrl, IndexInfoControl)
            If objIndDisp.IndiceNameTag IsNot Nothing AndAlso objIndDisp.IndiceNameTag.Trim.Length > 0 Then
                ' Tags that no longer resolve in gobjIndicesByName produce no message.
                objIndices = CType(g_ObjUtility.gobjIndicesByName.Item(DirectCast(objctrl, IndexInfoControl).IndiceNameTag.Trim.ToUpper), Indices)
                If Not objIndices Is Nothing Then
                    ' Same field layout as the single subscription message in IndiceMenuItemClick,
                    ' with the prefix chosen above.
                    objArrList.Add(strInitialBroadcastMsg & g_objUserInfo.UserId & COMMA & g_objLoginInfo.LoginKeyValue & COMMA & objIndices.Id & PIPE & objIndices.Source & PIPE & objIndices.Segment & PIPE & objIndices.Name)
                End If
            End If
        Next
        GetConcizeIndexMessageString = CType(objArrList.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' this name is confusing but added as per the developer will be needed to read the option value file by ReadOptional values 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetIndicesByTag() As String
        GetIndicesByTag = FLAG_N
        ' Joins the tags of the panel's index controls in panel order, adding COMMA only when text
        ' has already accumulated. SetIndiceByTag splits a string of this form on COMMA to rebuild
        ' the panel.
        For Each objctrl As Control In GetIndexInfoPanel.Controls
            If objctrl.GetType() Is GetType(IndexInfoControl) Then
                If GetIndicesByTag.Length > 0 Then
                    GetIndicesByTag &= COMMA
                End If
                GetIndicesByTag &= CType(objctrl, IndexInfoControl).IndiceNameTag
            End If
        Next
    End Function

    Public Sub SetIndiceByTag()
        'seting indices from the option value file.
        Dim strIndiceNames() As String
        ' A blank setting leaves the panel as it is; otherwise the existing controls are cleared
        ' first, so the saved list replaces them.
        If g_strOpenIndices.Trim.Length > 0 Then
            strIndiceNames = g_strOpenIndices.Split(COMMA)
            ' Layout is suspended while the controls are cleared and re-added, and resumed once at
            ' the end.
            GetIndexInfoPanel.SuspendLayout()
            GetIndexInfoPanel.Controls.Clear()
            For Each strIndiceName As String In strIndiceNames
                ' Each name goes through AddIndice, which trims it and skips duplicates and
                ' unknown names.
                Me.AddIndice(strIndiceName)
            Next
            Try
                If Not String.IsNullOrEmpty(g_strOpenIndices_IndexFont) Then
                    Dim strFontInfo() As String
                    strFontInfo = g_strOpenIndices_IndexFont.Split(COMMA)
                    Dim objFontStyle As FontStyle = FontStyle.Regular
                    If strFontInfo.Length = 3 Then
                        objFontStyle = FontStyle.Regular
                        ' Same single-style font parsing as in IndiceMenuItemClick; here the font
                        ' is applied once after all controls are added.
                        If strFontInfo(2) = CLng(FontStyle.Bold) Then
                            objFontStyle = objFontStyle Or FontStyle.Bold
                        ElseIf strFontInfo(2) = CLng(FontStyle.Italic) Then
                            objFontStyle = objFontStyle Or FontStyle.Italic
                        ElseIf strFontInfo(2) = CLng(FontStyle.Strikeout) Then
                            objFontStyle = objFontStyle Or FontStyle.Strikeout
                        ElseIf strFontInfo(2) = CLng(FontStyle.Underline) Then
                            objFontStyle = objFontStyle Or FontStyle.Underline
                        End If
                    End If
                    Me.SetIndicesFont = New Font(strFontInfo(0), CSng(strFontInfo(1)), objFontStyle)
                End If
            Catch objException As Exception
                Logger.WriteLog("Culture information to set the font for Open Indices is incorrect.")
            End Try
            GetIndexInfoPanel.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the values first, so the menu is built from Indices objects that already carry the
    ''' latest values.
    ''' </summary>
    Private Sub RefreshIndices(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        Call Me.RefreshIndicesCollection()
        Me.setIndicesmenu()
    End Sub

    ''' <summary>
    ''' Added for refreshing indices by request
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshIndicesCollection()
        Try
            ' Four-element arrays, of which only index 0 is filled: the GetMenuIndex attribute and
            ' the key list as its condition.
            Dim astrAttributes(3) As String
            Dim astrConditions(3) As String
            Dim strCount As System.Text.StringBuilder = New System.Text.StringBuilder()
            Dim strCriterea As String
            Dim strReply As String
            Dim objIndic As Utilities.UtilitiesHelper.Indices
            ' Collects the Key of every known index into a comma-separated list; the trailing
            ' comma is removed afterwards, and an empty dictionary gives an empty list.
            For Each objDicEntry As DictionaryEntry In g_ObjUtility.gobjIndicesByName
                objIndic = DirectCast(objDicEntry.Value, Utilities.UtilitiesHelper.Indices)
                strCount.Append(objIndic.Key)
                strCount.Append(COMMA)
            Next
            If strCount.Length > 0 Then strCount.Remove(strCount.Length - 1, 1)
            strCriterea = strCount.ToString()
            astrAttributes(0) = GetMenuIndex
            astrConditions(0) = strCriterea
            strReply = SendRequestandGetReply(ProcessIndexNameAndValue, astrAttributes, astrConditions, False, Nothing, False, FLAG_N)
            Dim objRH As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strReply)
            ' Field 0 of record 0 must equal SUCCESS_FLAG. Otherwise field 1 is shown to the user
            ' as a message, and no values are changed.
            If objRH.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(objRH.getField(0, 1), g_X_ACCOUNT_NO, INDICES_MESSAGE_TITLE, CustomDialogIcons.Information)
                Exit Sub
            End If
            objIndic = Nothing
            ' Field 2 of record 0 holds the row count N, read through CDbl so that text such as
            ' "2.0" also works. Records 1 to N each carry an id, a value and a change value; a
            ' count of 0 updates nothing.
            For inti As Integer = 0 To CInt(CDbl(objRH.getField(0, 2)) - 1)
                ' Ids are matched in gobjIndicesById after trimming and upper-casing; ids the
                ' reply returns but the dictionary lacks are skipped.
                objIndic = DirectCast(g_ObjUtility.gobjIndicesById.Item(objRH.getField(inti + 1, 0).Trim.ToUpper), Indices)
                If objIndic IsNot Nothing Then
                    objIndic.Value = objRH.getField(inti + 1, 1)
                    objIndic.ChangeValue = objRH.getField(inti + 1, 2)
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This method prepares menu items for indices dyanamically.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setIndicesmenu()
        Dim objidxlbl As Utilities.UtilitiesHelper.Indices
        Dim mniLoopIndiceNameTag As ToolStripMenuItem
        ' A new context menu is built on every call, so each entry of g_alstIndices appears once
        ' per build.
        Dim vs2010ContextMenu As New Vs2010Renderers.Controls.Vs2010ContextMenu()

        If g_ObjUtility.gobjIndicesByName Is Nothing Then
            Exit Sub
        End If
        For intloop As Integer = 0 To g_alstIndices.Count - 1
            ' Entries of g_alstIndices are labels, looked up in gobjIndicesByLabel by their
            ' trimmed, upper-cased text.
            objidxlbl = CType(g_ObjUtility.gobjIndicesByLabel.Item(CStr(g_alstIndices(intloop)).Trim.ToUpper), Indices)
            mniLoopIndiceNameTag = Nothing
            mniLoopIndiceNameTag = New IndexInfoControl.IndiceMenuItem(objidxlbl, GetIndicesPanel)
            vs2010ContextMenu.Items.Add(mniLoopIndiceNameTag)
            If mniLoopIndiceNameTag IsNot Nothing Then
                ' Each item routes its click to IndiceMenuItemClick, which adds the chosen index
                ' to the panel.
                AddHandler mniLoopIndiceNameTag.Click, AddressOf IndiceMenuItemClick
            End If
        Next
        ' The menu is attached to the indices panel and opened at the panel's top-left corner only
        ' when it has at least one item.
        If vs2010ContextMenu.Items.Count > 0 Then
            GetIndicesPanel.ContextMenuStrip = vs2010ContextMenu
            GetIndicesPanel.ContextMenuStrip.Show(GetIndicesPanel, New System.Drawing.Point(0, 0))
        End If
    End Sub

#End Region

#Region "KeyMap"
    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenFormMasterKeyMap(Nothing)
    End Sub

    Friend Sub OpenFormMasterKeyMap(ByVal e As KeyEventArgs)
        ' Reuses the form-master key map window if one is already open; otherwise it creates one
        ' for the current user and account.
        Dim objKeyform As KeyMaps.frmFormMaster = DirectCast(GetOpenedForm(GetType(KeyMaps.frmFormMaster)), KeyMaps.frmFormMaster)
        If objKeyform Is Nothing Then
            objKeyform = New KeyMaps.frmFormMaster(g_objUserInfo.UserId, g_X_ACCOUNT_NO, g_MDIFORM_REF)
        End If
        ' Shown modally with this window as owner. Only an OK result applies the key maps at run
        ' time; any other result leaves the current mappings in effect.
        Dim result As DialogResult = objKeyform.ShowDialog(Me)
        If result = System.Windows.Forms.DialogResult.OK Then
            RunTimeChangeKeyMap()
        End If
    End Sub

#End Region

#Region "DPTransfer"
    Public Sub OpenDPTransfer(ByVal pobjEvent As KeyEventArgs)
        Dim frmObj_DPTransfer As frmDPTransfer
        ' In tab mode there is a single instance, shown as an MDI child with IS_OpenInTab set. In
        ' separate-form mode each call creates a new top-level instance without a duplicate check.
        If Not mblnISDPTransferFormOpenInSeparateForm Then
            If IsFormAlreadyOpen(GetType(frmDPTransfer), True, False, False) Then
                Exit Sub
            Else
                frmObj_DPTransfer = New frmDPTransfer()
                frmObj_DPTransfer.MdiParent = Me
                frmObj_DPTransfer.IS_OpenInTab = True
            End If
        Else
            frmObj_DPTransfer = New frmDPTransfer()
        End If
        ' Show and OpenReport are skipped for a form already disposed by the time construction
        ' returns. OpenReport runs only after the form is shown.
        If Not frmObj_DPTransfer.IsDisposed Then
            frmObj_DPTransfer.Show()
            frmObj_DPTransfer.OpenReport()
        End If
    End Sub

#End Region

#Region "Bank Account"
    Private Sub OpenBankAccount(ByVal e As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmBankAccount), True, False, False) Then
            Exit Sub
        Else
            Dim ObjForm As frmBankAccount
            ' The wait cursor covers construction and showing of the form, and is reset
            ' afterwards.
            Me.Cursor = Cursors.WaitCursor
            ObjForm = New frmBankAccount()

            If g_blnISTabAllowed = True Then
                If ObjForm.Owner Is Nothing Then
                    ObjForm.Owner = g_frmMDI
                End If
            End If
            ' IS_OpenInTab is set to False even though the form is then attached as an MDI child.
            ObjForm.IS_OpenInTab = False
            ObjForm.MdiParent = Me
            ObjForm.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

#Region "DPAccount"
    Private Sub OpenDPAccount(ByVal e As KeyEventArgs)
        Try
            If IsFormAlreadyOpen(GetType(frmDPAccount), True, False, False) Then
                Exit Sub
            Else
                Dim ObjForm As frmDPAccount
                ObjForm = New frmDPAccount()
                ' This form gets an owner in tab mode but is never made an MDI child, so it always
                ' opens as a top-level window.
                If g_blnISTabAllowed = True Then
                    If ObjForm.Owner Is Nothing Then
                        ObjForm.Owner = g_frmMDI
                    End If
                End If
                ObjForm.IS_OpenInTab = False
                ObjForm.Show()
            End If
        Catch ex As Exception
            ' Any failure while opening is logged instead of being raised to the menu.
            Logger.WriteLog("Error in MenuItem50_Click:" & ex.Message)
        End Try
    End Sub
#End Region
#Region "Download DP Release"
    Private Sub OpenDownloadDPRelease(ByVal e As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmDownloadDPRelease), True, False, False) Then
            Exit Sub
        Else
            Dim ObjForm As frmDownloadDPRelease
            ' Same pattern as the bank account form: a wait cursor during creation, ownership in
            ' tab mode, and always an MDI child.
            Me.Cursor = Cursors.WaitCursor
            ObjForm = New frmDownloadDPRelease
            If g_blnISTabAllowed = True Then
                If ObjForm.Owner Is Nothing Then
                    ObjForm.Owner = g_frmMDI
                End If
            End If
            ObjForm.MdiParent = Me
            ObjForm.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

#Region " Download Payment Release "
    Private Sub OpenDownloadPaymentRelease(ByVal e As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmDownloadPaymentRelease), True, False, False) Then
            Exit Sub
        Else
            Dim ObjForm As frmDownloadPaymentRelease
            ' Same creation pattern as the DP release download form.
            Me.Cursor = Cursors.WaitCursor
            ObjForm = New frmDownloadPaymentRelease()
            If g_blnISTabAllowed = True Then
                If ObjForm.Owner Is Nothing Then
                    ObjForm.Owner = g_frmMDI
                End If
            End If
            ObjForm.MdiParent = Me
            ObjForm.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

#Region "Bank Account Event"
    Private Sub mnuBank_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens the bank account form through its single-instance routine.
        OpenBankAccount(Nothing)
    End Sub
#End Region

End Class

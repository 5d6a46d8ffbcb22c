''' <summary>
''' Lets a user pick an exchange, an equity symbol and a corporate action, then opens a
''' frmUseFullLinks window on a link built for that choice. Loading fills both combo boxes and
''' selects their first items, and changing the exchange reloads the symbol choices. The click
''' handler checks the three inputs, looks up the contract through gobjUtilityScript and picks the
''' code that the link needs. It then passes that code, with a key of Id, ExchangeId and MarketId,
''' to the shared GetCorporateActionLink, which other code can also call without this form.
''' </summary>
Public Class frmCorporateInfo
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ShowInTaskbar = False
    End Sub

    Private Sub frmCorporateInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cboExchange.Items.Add(Constants.General.EX_ZALVITRO)
        cboExchange.Items.Add(Constants.General.EX_NSE)
        ' Moving the index from -1 to 0 raises cboExchange_SelectedIndexChanged, which loads the
        ' first exchange's symbol choices.
        cboExchange.SelectedIndex = 0

        cboCorporateAction.Items.Add(a.fn.퀈())
        cboCorporateAction.Items.Add(a.fn.큲큤())
        cboCorporateAction.Items.Add(a.fn.큲퀙())
        cboCorporateAction.Items.Add(a.fn.큲큙())
        cboCorporateAction.Items.Add(a.fn.큲큡())
        cboCorporateAction.Items.Add(a.fn.큲큳())
        cboCorporateAction.Items.Add(a.fn.큲큪())
        ' The order of these items matches the order of the action branches in
        ' GetCorporateActionLink.
        cboCorporateAction.SelectedIndex = 0
    End Sub

    Private Sub btnOpenLinks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenLinks.Click
        Dim strLink As String = Nothing
        Dim strScripCodeOrSymbol As String = Nothing
        Dim strKey As String = Nothing
        Dim strScriptKey As String
        Dim Script As Utilities.SecurityBase = Nothing

        ' Each check shows its error and leaves in this order: unresolved exchange (id 0), blank
        ' symbol, then blank action.
        Dim intExchangeId As Integer = gobjUtilityEMS.GetExchangeId(cboExchange)
        If intExchangeId = 0 Then
            CommonDialog.MyMessage.Show(a.fn.큲퀽(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
            Exit Sub
        ElseIf ctlSymbols.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(a.fn.큲큈(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
            Exit Sub
        ElseIf cboCorporateAction.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(a.fn.큲큘(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
            Exit Sub
        End If

        ' The typed symbol text, not a chosen list index, is used to find the equity contract on
        ' the selected exchange.
        Script = CType(gobjUtilityScript.GetScript(intExchangeId, Constants.General.MKT_EQUITY_VALUE, ctlSymbols.Text, a.fn.퀀큢()), Utilities.SecurityBase)
        strKey = ctlSymbols.Text

        ' ZALVITRO links use the contract's Token and NSE links use the typed symbol. For any other
        ' exchange the code stays Nothing, so no link is built.
        If intExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
            strScripCodeOrSymbol = Script.Token
        ElseIf intExchangeId = Constants.General.EX_NSE_VALUE Then
            strScripCodeOrSymbol = strKey
        End If

        ' The parts are joined in the order Id, ExchangeId, MarketId, the order the last action
        ' branch of GetCorporateActionLink splits them in.
        strScriptKey = Script.Id & a.fn.퀈퀾() & Script.ExchangeId & a.fn.퀈퀾() & Script.MarketId
        ' If strScripCodeOrSymbol is still Nothing, the link stays at the function's initial
        ' value.
        strLink = GetCorporateActionLink(cboCorporateAction.Text, intExchangeId, strScripCodeOrSymbol, strScriptKey)

        ' Show is non-modal, so several link windows can be open at once, each titled with the
        ' symbol followed by the action.
        Call New frmUseFullLinks(strLink, strKey & a.fn.퀂퀳() & cboCorporateAction.Text).Show()

        Me.Focus()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged
        ' The typed symbol is cleared so that a symbol from the previous exchange is not kept.
        ctlSymbols.Text = a.fn.퀈()
        ctlSymbols.Choices = gobjUtilityScript.GetScriptSymbols(gobjUtilityEMS.GetExchangeId(cboExchange), Constants.General.MKT_EQUITY_VALUE, a.fn.퀈(), a.fn.퀈(), False, False, a.fn.퀈(), a.fn.퀈())
    End Sub

    ''' <summary>
    ''' Builds the exchange page link for an action by joining a per-exchange prefix with the scrip
    ''' code or symbol. It returns the initial value when the code is Nothing or blank, or when the
    ''' action matches no branch. The last action only yields a link on ZALVITRO.
    ''' </summary>
    Public Shared Function GetCorporateActionLink(ByVal pstrAction As String, ByVal pintExchangeId As Integer, ByVal pstrScripCodeOrSymbol As String, Optional ByVal pstrKey As String = "") As String
        Dim strLink As String = a.fn.퀈()
        ' A code that is all spaces counts as blank, the same as Nothing.
        If Not pstrScripCodeOrSymbol Is Nothing AndAlso pstrScripCodeOrSymbol.Trim.Length > 0 Then
            If pstrAction = a.fn.큲큤() Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strLink = a.fn.큲퀕() & pstrScripCodeOrSymbol
                Else
                    strLink = a.fn.큲퀡() & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = a.fn.큲퀙() Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strLink = a.fn.큲퀴() & pstrScripCodeOrSymbol
                Else
                    strLink = a.fn.큲큛() & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = a.fn.큲큙() Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strLink = a.fn.큲퀜() & pstrScripCodeOrSymbol
                Else
                    strLink = a.fn.큲큹() & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = a.fn.큲큡() Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strLink = a.fn.큲퀒() & pstrScripCodeOrSymbol
                Else
                    strLink = a.fn.큲퀝() & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = a.fn.큲큳() Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strLink = a.fn.큲퀠() & pstrScripCodeOrSymbol
                Else
                    strLink = a.fn.큲큐() & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = a.fn.큲큪() Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    ' For this action on ZALVITRO, pstrKey must hold at least three parts split by
                    ' ChrW(94), in the order Id, ExchangeId, MarketId. With the default empty key,
                    ' indexes 1 and 2 throw.
                    Dim arrKeyValues() As String = pstrKey.Split(New Char() {ChrW(94)})
                    ' This checks the ExchangeId stored in the key and not pintExchangeId, so a
                    ' key from another exchange produces no link.
                    If arrKeyValues(1) = Constants.General.EX_ZALVITRO_VALUE Then
                        ' The MarketId part decides the lookup. When it is not the SLB market, the
                        ' result is read as a SecurityBase. When it is the SLB market, the result
                        ' is cast to SLBContract. Both paths add the Token to the same prefix.
                        If arrKeyValues(2) <> Constants.General.MKT_SLB_VALUE Then
                            ' The parts go to GetScript as ExchangeId, Id, MarketId. If the lookup
                            ' returns Nothing, the link keeps its initial value.
                            Dim objScript As Utilities.SecurityBase = gobjUtilityScript.GetScript(arrKeyValues(1), arrKeyValues(0), arrKeyValues(2))
                            If Not objScript Is Nothing Then
                                strLink = a.fn.큃퀫() & objScript.Token
                            End If
                        Else
                            Dim objScript As Utilities.SLBContract = CType(gobjUtilityScript.GetScript(arrKeyValues(1), arrKeyValues(0), arrKeyValues(2)), Utilities.SLBContract)
                            If Not objScript Is Nothing Then
                                strLink = a.fn.큃퀫() & objScript.Token
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' This resets the link to the same value it was given at the start, so a blank code
            ' returns the same result as an action that matches no branch.
            strLink = a.fn.퀈()
        End If
        Return strLink
    End Function
End Class

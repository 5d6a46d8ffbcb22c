' Backs the user settings form: its colour-form list, keyboard shortcut and key-map controls, font
' pickers, option checkboxes and the per-order default settings page. The order defaults live in
' one string array, mstrOrdSettings, for the exchange, market and transaction type chosen in three
' combos. GetOrderSettingsKey joins those three choices into the array's lookup key. Edit handlers
' write fields into the array and set its change flag only while mblnTrackChanges is on. The combo
' handlers save a changed array and file it in mstrOrdSettingsMap under its key before
' ShowOrderSettings reloads the controls for the new selection, with tracking off meanwhile.
Imports RecordSplitter
Imports System.IO
Imports MyColorConfiguration
Imports Infrastructure
Imports Localization

Partial Public Class frmUserSettings
   Inherits GUI.cmpForm

   ''' <summary>
   ''' When True, each order-setting edit sets mstrOrdSettings(0) to FlagOn, marking the array for
   ''' saving; the combo handlers turn it off while they repopulate controls, so loaded values are
   ''' not counted as edits.
   ''' </summary>
   Private mblnTrackChanges As Boolean
   ''' <summary>
   ''' Gates NotifyChange; while False, changes raise no restart prompt.
   ''' </summary>
   Private mblnNotifyOnChange As Boolean

   ''' <summary>
   ''' Settings for the current exchange, market and transaction selection, indexed by position: 0
   ''' is the change flag and 1 the key; the handlers below also use 8, 10, 17, 19, 21, 23, 26 and
   ''' 27.
   ''' </summary>
   Private mstrOrdSettings() As String

   ''' <summary>
   ''' Filled by LoadColorInfos; LoadColorForms lists forms only when this has been set, so
   ''' LoadColorInfos must run first.
   ''' </summary>
   Private mobjColorInfos As MyColorConfiguration.ColorInfoCollection
   Private mlngUserId As Long
   ''' <summary>
   ''' Key name captured on KeyDown and written into the shortcut box on KeyUp.
   ''' </summary>
   Private mstrLastKey As String


   Private Sub LoadColorInfos()
      Dim objColorController As ColorController

      ' The controller's third argument is True when either colour mode global is set, and False
      ' otherwise.
      If AppCommon.Globals.ColorModeA OrElse AppCommon.Globals.ColorModeB Then
         objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, True)
      Else
         objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, False)
      End If
      mobjColorInfos = objColorController.ColorInfoCollection
   End Sub

   Private Sub LoadColorForms()
      Try
         cmbColorForms.Items.Clear()

         Dim objColorController As ColorController

         If AppCommon.Globals.ColorModeA OrElse AppCommon.Globals.ColorModeB Then
            objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, True)
         Else
            objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, False)
         End If

         Dim objFormMasterCollection As FormMasterCollection = objColorController.FormMasterCollection

         ' If LoadColorInfos has not run, nothing is added, and the empty-list branch below closes
         ' the form.
         If mobjColorInfos IsNot Nothing Then
            For Each x As FormMaster In objFormMasterCollection.Values
               cmbColorForms.Items.Add(x)
            Next
         End If

         ' With no forms listed, the label and combo are hidden, the condition is logged and the
         ' whole settings form closes.
         If cmbColorForms.Items.Count > 0 Then
            cmbColorForms.Visible = True
            lblColorForms.Visible = True
         Else
            cmbColorForms.Visible = False
            lblColorForms.Visible = False
            Logger.WriteLog(Texts.MsgNoColorForms)
            Me.Close()
         End If

      Catch ex As Exception
         ' Any failure while building the list is only logged with a timestamp; the form stays
         ' open.
         Logger.WriteLog(Texts.MsgColorFormsErrorPrefix & ex.Message & Texts.MsgAtTime & System.DateTime.Now.ToString)
      End Try
   End Sub

   Private Sub chkOrdValues_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      If mstrOrdSettings IsNot Nothing Then
         If mstrOrdSettings.Length > 0 Then
            ' A blank stored key is rebuilt from the current combos, so the array can be saved and
            ' filed under a real key; the other order-setting handlers repeat this step.
            Dim strKey As String = mstrOrdSettings(1)

            If strKey = Texts.Blank OrElse strKey = Texts.BlankAlt Then
               strKey = GetOrderSettingsKey(Texts.Blank, Texts.Blank, Texts.Blank)
               mstrOrdSettings(1) = strKey
            End If

            If mblnTrackChanges Then
               mstrOrdSettings(0) = Texts.FlagOn
            End If

            ' Checking enables the two value boxes and clears and disables the alternate option,
            ' which keeps the two options exclusive; the form's AcceptButton is removed so Enter
            ' in a value box does not trigger OK.
            If chkOrdValues.Checked Then
               chkOrdValues.Enabled = True
               chkOrdAlternate.Enabled = False
               chkOrdAlternate.Checked = False
               txtOrdValue1.Enabled = True
               txtOrdValue2.Enabled = True
               Me.AcceptButton = Nothing
               mstrOrdSettings(8) = Texts.FlagOff()
            Else
               ' Unchecking re-enables the alternate option, clears and disables the value boxes,
               ' and restores btnOk as the AcceptButton.
               chkOrdAlternate.Enabled = True
               txtOrdValue1.Enabled = False
               txtOrdValue1.Text = Texts.Blank
               txtOrdValue2.Text = Texts.Blank
               txtOrdValue2.Enabled = False
               Me.AcceptButton = btnOk()
               mstrOrdSettings(10) = Texts.FlagOff()
            End If
         End If
      Else
         ' Without a settings array the box is kept unchecked; the forced change raises this
         ' handler again, but that pass changes nothing.
         chkOrdValues.Checked = False
      End If
   End Sub

   Private Sub txtShortcut_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
      ' Delete, Backspace and Tab are left to act normally; any other key replaces the box's text
      ' with its key name, so pressing F5 leaves the text "F5".
      If e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Back AndAlso Not e.KeyCode = Keys.Tab Then
         mstrLastKey = e.KeyCode.ToString
      End If
   End Sub

   Private Sub txtShortcut_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
      If e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Back AndAlso Not e.KeyCode = Keys.Tab Then
         ' KeyUp overwrites whatever the keystroke typed, leaving only the name saved by KeyDown.
         CType(sender, GUI.cmpTextbox).Text = mstrLastKey
      End If
   End Sub

   Private Sub NotifyChange(ByVal sender As Object, ByVal e As System.EventArgs)
      If mblnNotifyOnChange Then
         ShowMessage(Me, Texts.MsgRestartRequired, gstrMyTitle, Texts.TitleSettings, MessageBoxIcon.Information)
      End If
   End Sub

   Private Sub txtDigits_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
      ' KeyData includes modifier keys, so a digit pressed with Shift or Ctrl fails these
      ' comparisons.
      If e.KeyData <> Keys.D0 AndAlso e.KeyData <> Keys.D1 AndAlso e.KeyData <> Keys.D2 AndAlso Not e.KeyData = Keys.D4 Then
         e.Handled = False
      End If
   End Sub

   Private Sub btnScripSettings_Click(ByVal sender As Object, ByVal e As EventArgs)
      Dim obj As New frmOrdSettingsForScrips
      obj.ShowDialog()
   End Sub

   Private Sub txtOrdPercentA_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
      ' IsNumeric is tested first so CDbl never sees non-numeric text: "150" is warned about and
      ' cleared, "100" passes, and text such as "abc" reaches the Else and is stored unchanged.
      If IsNumeric(txtOrdPercentA.Text) AndAlso CDbl(txtOrdPercentA.Text) > 100 Then
         ShowMessage(Me, Texts.MsgPercentTooHigh(), gstrMyTitle, Text, MessageBoxIcon.Warning)
         txtOrdPercentA.Text = Texts.Blank
         txtOrdPercentA.Select()
      Else
         Dim strKey As String = mstrOrdSettings(1)

         If strKey = Texts.Blank OrElse strKey = Texts.BlankAlt Then
            strKey = GetOrderSettingsKey(Texts.Blank, Texts.Blank, Texts.Blank)
            mstrOrdSettings(1) = strKey
         End If

         If mblnTrackChanges Then
            mstrOrdSettings(0) = Texts.FlagOn
         End If
         ' Position 21 holds the first percentage and position 19 the second (see
         ' txtOrdPercentB_KeyUp).
         mstrOrdSettings(21) = txtOrdPercentA.Text
      End If
   End Sub

   Private Sub tabSettings_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
      ' Only two pages resize the window. Page 1 gives form 560 and tab 500, a 60-pixel margin;
      ' page 2 gives form 731 and tab 666, a 65-pixel margin, with its tab page 60 pixels shorter
      ' than the tab control. Other tabs keep the current size.
      If tabSettings.SelectedTab Is tpgPage1 Then
         Me.Height = 560
         tabSettings.Height = 500
         tpgPage1.Height = 500
         pnlPage1.Height = 500
      ElseIf tabSettings.SelectedTab Is tpgPage2 Then
         Me.Height = 731
         tabSettings.Height = 666
         tpgPage2.Height = 606
      End If
   End Sub

   Private Sub chkMaster_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      ' Checking the master also checks the dependent box.
      If chkMaster.Checked Then
         chkDependent.Checked = True
      End If
   End Sub

   Private Sub chkDependent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      ' An attempt to uncheck the dependent box while the master is checked is undone; the
      ' re-check raises this handler again, but then its condition is false.
      If chkDependent.Checked = False AndAlso chkMaster.Checked Then
         chkDependent.Checked = True
      End If
   End Sub

   Private Sub txtOrdPercentB_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
      If IsNumeric(txtOrdPercentB.Text) AndAlso CDbl(txtOrdPercentB.Text) > 100 Then
         ShowMessage(Me, Texts.MsgPercentTooHighB, gstrMyTitle, Text, MessageBoxIcon.Warning)
         txtOrdPercentB.Text = Texts.Blank
         txtOrdPercentB.Select()
      Else
         Dim strKey As String = mstrOrdSettings(1)

         If strKey = Texts.Blank OrElse strKey = Texts.BlankAlt Then
            strKey = GetOrderSettingsKey(Texts.Blank, Texts.Blank, Texts.Blank)
            mstrOrdSettings(1) = strKey
         End If

         If mblnTrackChanges Then
            mstrOrdSettings(0) = Texts.FlagOn
         End If
         mstrOrdSettings(19) = txtOrdPercentB.Text
      End If
   End Sub

   Private Sub chkOrdFlag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      Dim strKey As String = mstrOrdSettings(1)

      If strKey = Texts.Blank OrElse strKey = Texts.BlankAlt Then
         strKey = GetOrderSettingsKey(Texts.Blank, Texts.Blank, Texts.Blank)
         mstrOrdSettings(1) = strKey
      End If

      If mblnTrackChanges Then
         mstrOrdSettings(0) = Texts.FlagOn
      End If

      ' Position 23 stores FlagOn or FlagOff to match the checkbox.
      If chkOrdFlag.Checked Then
         mstrOrdSettings(23) = Texts.FlagOn
      Else
         mstrOrdSettings(23) = Texts.FlagOff()
      End If

   End Sub

   Private Sub lblFont_Click(ByVal sender As Object, ByVal e As EventArgs)
      ' The dialog is limited to plain font, size and style choices, with no colour, effects,
      ' apply or help.
      dlgFont.AllowScriptChange = False
      dlgFont.AllowSimulations = False
      dlgFont.AllowVectorFonts = False
      dlgFont.ScriptsOnly = False
      dlgFont.ShowColor = False
      dlgFont.ShowApply = False
      dlgFont.ShowEffects = False
      dlgFont.ShowHelp = False

      Dim lblSource As Label = CType(sender, Label)

      Try
         ' The dialog starts from the clicked label's font, given in points.
         dlgFont.Font = New System.Drawing.Font(lblSource.Font.FontFamily, lblSource.Font.Size, lblSource.Font.Style, System.Drawing.GraphicsUnit.Point)
         If DialogResult.OK = dlgFont.ShowDialog(Me) Then
            ' The font is saved only if it passes both the global font check and the size check;
            ' otherwise the user is told it is not supported and nothing is saved.
            If AppCommon.Globals.IsFontAllowed(dlgFont.Font) AndAlso AppCommon.Globals.IsFontSizeAllowed(dlgFont.Font) Then
               ' The target is chosen by comparing the clicked label's name with lblFontA and
               ' lblFontB; any other label opens the dialog but saves nothing.
               If lblSource.Name = lblFontA.Name Then
                  SaveFontSetting(dlgFont.Font.Name, CStr(dlgFont.Font.Size), dlgFont.Font.Bold, dlgFont.Font.Italic, FontTarget.TargetA)
               ElseIf lblSource.Name = lblFontB.Name Then
                  SaveFontSetting(dlgFont.Font.Name, CStr(dlgFont.Font.Size), dlgFont.Font.Bold, dlgFont.Font.Italic, FontTarget.TargetB)
               End If
            Else
               ShowMessage(Me, Texts.MsgFontNotSupported, gstrMyTitle, Texts.Blank, MessageBoxIcon.Information)
            End If
         End If
      Catch ex As Exception
         Logger.WriteLog(Texts.MsgFontErrorPrefix & ex.Message.ToString)
      End Try
   End Sub

   Private Sub chkOption1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      ' The three handlers together keep at least one option checked: unchecking the last checked
      ' one shows a message and re-checks the box just cleared.
      If chkOption1.Checked = False AndAlso chkOption2.Checked = False AndAlso chkOption3.Checked = False Then
         ShowMessage(Me, Texts.MsgSelectOneOption, gstrMyTitle, Texts.Blank, MessageBoxIcon.Information)
         chkOption1.Checked = True
      End If
   End Sub

   Private Sub chkOption2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      If chkOption1.Checked = False AndAlso chkOption2.Checked = False AndAlso chkOption3.Checked = False Then
         ShowMessage(Me, Texts.MsgSelectOneOption, gstrMyTitle, Texts.Blank, MessageBoxIcon.Information)
         chkOption2.Checked = True
      End If
   End Sub

   Private Sub chkOption3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      If chkOption1.Checked = False AndAlso chkOption2.Checked = False AndAlso chkOption3.Checked = False Then
         ShowMessage(Me, Texts.MsgSelectOneOption, gstrMyTitle, Texts.Blank, MessageBoxIcon.Information)
         chkOption3.Checked = True
      End If
   End Sub

   Private Sub btnApplyKeyMap_Click(ByVal sender As Object, ByVal e As EventArgs)
      Try
         If (DialogResult.Yes = ShowMessage(Me, Texts.MsgConfirmKeyMap, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)) Then
            ' The combo text must be a member name of the KeyMaaping enum, or Enum.Parse throws
            ' and the Catch reports failure; CStr of the parsed value gives its number, which
            ' becomes KeyMapId.
            AppCommon.Globals.KeyMapId = CStr(CType([Enum].Parse(GetType(Constants.General.KeyMaaping), cmbKeyMap.Text), Constants.General.KeyMaaping))
            ' The chosen key-map file, named from KeyMapId, is copied over the current user's
            ' key-map file (overwrite True) before ApplyKeyMap loads it.
            File.Copy(Application.StartupPath & Texts.KeyMapFolder & AppCommon.Globals.KeyMapId & Texts.KeyMapFileExt, Application.StartupPath & Texts.UserFolder & AppCommon.Globals.CurrentUser.UserId & Texts.UserKeyMapFileSuffix, True)
            Me.ApplyKeyMap(Nothing, Nothing)
         End If
      Catch ex As Exception
         ShowMessage(Me, Texts.MsgKeyMapFailed, gstrMyTitle, Texts.Blank, MessageBoxIcon.Information)
         Logger.WriteLog(Texts.MsgKeyMapErrorPrefix & ex.Message)
      End Try
   End Sub

   Private Sub lnkCompareKeys_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
      ' Opens the shortcut list for the current user in compare mode, titled with the selected key
      ' map and owned by the main form.
      Dim frmKeys As New KeyMaps.frmListShortCutKeys(AppCommon.Globals.CurrentUser.UserId)

      frmKeys.Owner = AppCommon.Globals.MainForm
      frmKeys.Text = cmbKeyMap.Text
      frmKeys.IsCompare = True

      frmKeys.ShowDialog()

   End Sub

   Private Sub lnkEditKeys_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
      AppCommon.Globals.MainForm.ShowShortcutKeys(Nothing)
   End Sub

   Private Sub rdoPickDefault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      If mstrOrdSettings IsNot Nothing Then
         ' A single-line If marks the array changed on any toggle of this radio button, checked or
         ' not.
         If mblnTrackChanges Then mstrOrdSettings(0) = Texts.FlagOn
         If rdoPickDefault.Checked Then
            txtDefaultValue.Enabled = True
            ' Position 17 records where the default value is taken from; each of the three radio
            ' handlers writes its own constant here.
            mstrOrdSettings(17) = Constants.General.PickfromDefSet
            txtDefaultValue.Select()
         Else
            ' Leaving this option clears and disables the default-value box.
            txtDefaultValue.Text = Texts.Blank
            txtDefaultValue.Enabled = False
         End If
      Else
         txtDefaultValue.Text = Texts.Blank
      End If
   End Sub

   Private Sub rdoPickDervMktWatch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      If mblnTrackChanges Then
         mstrOrdSettings(0) = Texts.FlagOn
      End If
      ' This handler writes position 17 only when its button becomes checked; the box was already
      ' cleared by the default radio's unchecked branch.
      If rdoPickDervMktWatch.Checked Then
         txtDefaultValue.Text = Texts.Blank
         txtDefaultValue.Enabled = False
         mstrOrdSettings(17) = Constants.General.PickfromDervMktWatch
      End If

   End Sub

   Private Sub rdoPickMktWatch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      If mstrOrdSettings.Length > 0 Then
         Dim strKey As String = mstrOrdSettings(1)

         If strKey = Texts.Blank OrElse strKey = Texts.BlankAlt Then
            strKey = GetOrderSettingsKey(Texts.Blank, Texts.Blank, Texts.Blank)
            mstrOrdSettings(1) = strKey
         End If

         If mblnTrackChanges Then
            mstrOrdSettings(0) = Texts.FlagOn
         End If

         If rdoPickMktWatch.Checked Then
            txtDefaultValue.Text = Texts.Blank

            txtDefaultValue.Enabled = False
            mstrOrdSettings(17) = Constants.General.PickfromMktWatch
         End If
      End If
   End Sub

   Private Sub FillTransactionTypes()
      cmbOrdTrnsType.Items.Clear()
      ' The transaction list starts at ALL_STR, which GetOrderSettingsKey maps to ALL_VALUE.
      cmbOrdTrnsType.Items.Add(ALL_STR)
      cmbOrdTrnsType.Items.Add(Constants.General.BUY)
      cmbOrdTrnsType.Items.Add(Constants.General.SELL)
      cmbOrdTrnsType.SelectedIndex = 0
   End Sub

   Private Sub FillQuantityTypes()
      quantityTypeCombo.Items.Clear()
      quantityTypeCombo.Items.Add(Texts.Blank)
      quantityTypeCombo.Items.Add(Constants.General.PRO)
      quantityTypeCombo.Items.Add(Constants.General.CLIENT)

      Dim strExchId As String = cmbOrdExch.Text
      Dim strMktId As String = cmbOrdMkt.Text
      Dim strTransaction As String = cmbOrdTrnsType.Text


      ' The key comes from the current combos only, because GetOrderSettingsKey falls back to them
      ' when any argument is blank.
      Dim strKey As String = GetOrderSettingsKey(Texts.Blank, Texts.Blank, Texts.Blank)
      Dim strSettings() As String = UserSettings.GetOrderSettingsBasedOnKey(strKey)

      ' The stored settings for the key win; if there are none, the in-memory array is used; in
      ' all other cases the combo is blanked. The Length > 1 test is the only size check before
      ' position 26 is read.
      If strKey <> Texts.Blank AndAlso strSettings IsNot Nothing AndAlso strSettings.Length > 1 Then
         If strSettings(26).Trim <> Texts.Blank Then
            quantityTypeCombo.Text = strSettings(26)
         Else
            quantityTypeCombo.Text = Texts.Blank
         End If
      Else
         If strKey <> Texts.Blank AndAlso mstrOrdSettings IsNot Nothing AndAlso mstrOrdSettings.Length > 1 Then
            If mstrOrdSettings(26).Trim <> Texts.Blank Then
               quantityTypeCombo.Text = mstrOrdSettings(26)
            Else
               quantityTypeCombo.Text = Texts.Blank
            End If
         Else
            quantityTypeCombo.Text = Texts.Blank
         End If
      End If
   End Sub

   Private Function SplitOrderSettingsKey(ByVal strKey As String, ByRef strExch As String, ByRef strMkt As String, ByRef strTrns As String) As Boolean
      Dim objRecord As New RecordHelper(strKey)

      ' Reads the first three fields of the key's first record, in the exchange, market and
      ' transaction order GetOrderSettingsKey joins them. It always returns True.
      strExch = objRecord.getField(0, 0)
      strMkt = objRecord.getField(0, 1)
      strTrns = objRecord.getField(0, 2)

      Return True
   End Function

   Private Function GetOrderSettingsKey(Optional ByVal exchangeId As String = "", Optional ByVal marketId As String = "", Optional ByVal transactionType As String = "") As String
      Dim strExch As String = Texts.Blank

      ' ALL_STR in either combo maps to ALL_VALUE; other entries are resolved to ids through the
      ' global exchange info.
      If cmbOrdExch.Text = ALL_STR Then
         strExch = ALL_VALUE
      Else
         strExch = AppCommon.Globals.ExchangeInfo.GetExchangeId(cmbOrdExch.Text)
      End If

      Dim strMkt As String = Texts.Blank
      If cmbOrdMkt.Text = ALL_STR Then
         strMkt = ALL_VALUE
      Else
         strMkt = AppCommon.Globals.ExchangeInfo.GetMarketId(cmbOrdMkt.Text)
      End If

      Dim strTrns As String = Texts.Blank
      ' The transaction text is trimmed and upper-cased before comparison; an unrecognised entry
      ' leaves strTrns blank, which blocks the combo-based key.
      If cmbOrdTrnsType.Text.Trim.ToUpper = Constants.General.BUY.ToUpper Then
         strTrns = Constants.General.BUY_VALUE
      ElseIf cmbOrdTrnsType.Text.Trim.ToUpper = Constants.General.SELL.ToUpper Then
         strTrns = Constants.General.SELL_VALUE
      ElseIf cmbOrdTrnsType.Text.Trim.ToUpper = ALL_STR Then
         strTrns = ALL_VALUE
      End If

      Dim strKey As String = Texts.Blank

      ' Example: if the exchange combo shows ALL_STR, the market resolves to id M and the
      ' transaction is Buy, then any blank argument gives ALL_VALUE, separator, M, separator,
      ' BUY_VALUE. Explicit arguments are joined only when all three are non-blank; otherwise the
      ' result is blank.
      If (exchangeId.Trim = Texts.Blank OrElse marketId = Texts.Blank OrElse transactionType = Texts.Blank) AndAlso (strExch <> Texts.Blank AndAlso strMkt <> Texts.Blank AndAlso strTrns <> Texts.Blank) Then
         strKey = strExch & Texts.KeySeparator & strMkt & Texts.KeySeparator & strTrns
      Else
         If exchangeId <> Texts.Blank AndAlso marketId <> Texts.Blank AndAlso transactionType <> Texts.Blank Then
            strKey = exchangeId & Texts.KeySeparator & marketId & Texts.KeySeparator & transactionType
         End If
      End If

      Return strKey.Trim

   End Function

   Private Sub FillProductTypes()
      cmbOrdPrdctType.Items.Clear()
      cmbOrdPrdctType.Items.Add(Texts.Blank)
      cmbOrdPrdctType.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
      cmbOrdPrdctType.Items.Add(Constants.General.PRODUCT_TYPE_CNC)

      ' The MTF and PTST product types appear only when their global switches are on.
      If AppCommon.Globals.IsMtfEnabled Then
         cmbOrdPrdctType.Items.Add(Constants.General.PRODUCT_TYPE_MTF)
      End If

      If AppCommon.Globals.IsPtstEnabled Then
         cmbOrdPrdctType.Items.Add(Constants.General.PRODUCT_TYPE_PTST)
      End If

      ' The current array's position 27 selects the product type; a missing or one-element array
      ' leaves the combo blank.
      If mstrOrdSettings IsNot Nothing AndAlso mstrOrdSettings.Length > 1 Then
         If mstrOrdSettings(27).Trim <> Texts.Blank Then
            cmbOrdPrdctType.Text = mstrOrdSettings(27)
         Else
            cmbOrdPrdctType.Text = Texts.Blank
         End If
      Else
         cmbOrdPrdctType.Text = Texts.Blank
      End If

   End Sub


   ''' <summary>
   ''' The SLB market gets only Limit and SL. ZALVITRO drops SL-M and adds OCO and block deal. The market
   ''' comparison is case-sensitive; the exchange comparison is not.
   ''' </summary>
   Private Sub FillOrderTypes()
      cmbOrdType.Items.Clear()
      ' Both values are the combos' display text, not resolved ids.
      Dim strExchId As String = cmbOrdExch.Text
      Dim strMktId As String = cmbOrdMkt.Text

      cmbOrdType.Items.Add(Texts.Blank)
      cmbOrdType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
      ' Traced results: SLB gives Blank, Limit, SL; a ZALVITRO non-SLB market gives Blank, Limit,
      ' Market, SL, OCO, Block deal; any other case gives Blank, Limit, Market, SL, SL-M.
      If strMktId <> Constants.General.MKT_SLB Then
         cmbOrdType.Items.Add(Constants.General.ORDER_TYPE_MKT)
      End If
      cmbOrdType.Items.Add(Constants.General.ORDER_TYPE_SL)

      If strMktId <> Constants.General.MKT_SLB Then
         If strExchId.ToUpper <> Constants.General.EX_ZALVITRO.ToUpper Then
            cmbOrdType.Items.Add(Constants.General.ORDER_TYPE_SLM)
         End If
      End If
      If strExchId.ToUpper = Constants.General.EX_ZALVITRO.ToUpper Then
         If strMktId <> Constants.General.MKT_SLB Then
            cmbOrdType.Items.Add(Constants.General.ORDER_TYPE_OCO)
            cmbOrdType.Items.Add(Constants.General.ORDER_TYPE_BLOCKDEAL)
         End If
      End If
   End Sub

   ''' <summary>
   ''' EOSSES is offered for ZALVITRO and MCX, and GTC and GTD for MCX and NCDEX. The order of the adds
   ''' sets the list order.
   ''' </summary>
   Private Sub FillRetentions()
      retention.Items.Clear()
      retention.Items.Add(Texts.Blank)
      retention.Items.Add(Constants.General.GOOD_FOR_DAY)

      ' Example: MCX gives Blank, GFD, EOSSES, IOC, GTC, GTD; NCDEX gives Blank, GFD, IOC, GTC,
      ' GTD; any other exchange except ZALVITRO gives Blank, GFD, IOC.
      If cmbOrdExch.Text.ToUpper = Constants.General.EX_ZALVITRO.ToUpper OrElse cmbOrdExch.Text.ToUpper = Constants.General.EX_MCX.ToUpper Then
         retention.Items.Add(Constants.General.RETEN_EOSSES)
      End If
      retention.Items.Add(Constants.General.RETEN_IOC)

      If cmbOrdExch.Text.ToUpper = Constants.General.EX_MCX.ToUpper OrElse cmbOrdExch.Text.ToUpper = Constants.General.EX_NCDEX.ToUpper Then
         retention.Items.Add(Constants.General.RETENTION_GTC)
         retention.Items.Add(Constants.General.RETENTION_GTD)
      End If
   End Sub

   Private Sub cmbOrdExch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
      ' mstrOrdSettings(1) still holds the key of the previous selection, so pending edits are
      ' saved and filed under that key before the controls reload.
      If mstrOrdSettings IsNot Nothing AndAlso mstrOrdSettings.Length > 1 Then
         Dim strKey As String = mstrOrdSettings(1)
         If mstrOrdSettings(0) = Texts.FlagOn Then
            SaveOrderSettings(strKey)
         End If
         If strKey <> Texts.Blank Then
            mstrOrdSettingsMap(strKey) = mstrOrdSettings
         End If
         ' Tracking is off so the list refills and ShowOrderSettings do not mark the newly loaded
         ' settings as changed.
         mblnTrackChanges = False
         FillOrderTypes()
         FillRetentions()
         ShowOrderSettings()
      End If
      ' The market list is reloaded for the new exchange, and ALL_STR is put first and selected.
      LoadMarkets()

      cmbOrdMkt.Items.Insert(0, ALL_STR)
      ' Setting SelectedIndex can raise cmbOrdMkt_SelectedIndexChanged, which runs its own save
      ' and reload and sets tracking back on when it finishes.
      cmbOrdMkt.SelectedIndex = 0

      If cmbOrdTrnsType.Items.Count > 0 Then
         cmbOrdTrnsType.SelectedIndex = 0
      End If

      ' Tracking is turned back on even when the array was missing and the save block was skipped.
      mblnTrackChanges = True
   End Sub

   Private Sub cmbOrdMkt_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
      ' Follows the exchange handler's save-file-reload order; afterwards the transaction type
      ' resets to its first entry.
      If mstrOrdSettings IsNot Nothing AndAlso mstrOrdSettings.Length > 1 Then
         Dim strKey As String = mstrOrdSettings(1)
         If mstrOrdSettings(0) = Texts.FlagOn Then
            SaveOrderSettings(strKey)
         End If
         If strKey <> Texts.Blank Then
            mstrOrdSettingsMap(strKey) = mstrOrdSettings
         End If
         mblnTrackChanges = False
         FillOrderTypes()
         FillRetentions()
         ShowOrderSettings()
         If cmbOrdTrnsType.Items.Count > 0 Then
            cmbOrdTrnsType.SelectedIndex = 0
         End If
         mblnTrackChanges = True
      End If
   End Sub

   ''' <summary>
   ''' Changing only the transaction type needs no list refill, just a save of the old key and a
   ''' reload of the shown settings.
   ''' </summary>
   Private Sub cmbOrdTrnsType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
      If mstrOrdSettings IsNot Nothing AndAlso mstrOrdSettings.Length > 1 Then
         Dim strKey As String = mstrOrdSettings(1)
         If mstrOrdSettings(0) = Texts.FlagOn Then
            SaveOrderSettings(strKey)
         End If
         If strKey <> Texts.Blank Then
            mstrOrdSettingsMap(strKey) = mstrOrdSettings
         End If
         mblnTrackChanges = False
         ShowOrderSettings()
         mblnTrackChanges = True
      End If
   End Sub


End Class

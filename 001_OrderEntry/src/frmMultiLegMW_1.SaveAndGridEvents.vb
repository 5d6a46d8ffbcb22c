' Handles the multi-leg market watch form's contract windows, saving, grid events and right-click
' header menu. Each Show…Contracts method uses the one global contract window slot, gfrmContract.
' It reuses the window when it already holds that exchange's form and otherwise replaces it.
' Saving reads the grid's MW_Rows_Array in two ways: ConstructTokensFromControl builds a token
' collection for mController, and SaveMarketWatch flattens the same rows into key/value pairs for
' an HTTP request. Grid events mostly set the mbln… change flags, but a row reorder saves tokens
' through mController straight away. A right click fills the header menu labels through
' HeaderDisplayHandler.
Imports Constants
Imports Constants.General
Imports Constants.MarketwatchConstants
Imports CommonDialog
Imports Search
Imports MultiLegMW

Partial Public Class frmMultiLegMW_1
   Inherits GUI.cmpForm

   ''' <summary>
   ''' Market watch id stamped on every saved token, sent as the request id on save, passed to child
   ''' dialogs and appended by ToString.
   ''' </summary>
   Private mMarketWatchId As Long
   ''' <summary>
   ''' Set when the grid reports tokens changed in rows; cleared only after a save started by the
   ''' user.
   ''' </summary>
   Private mblnRowDataChanged As Boolean
   ''' <summary>
   ''' Set by a token change in a column and by any mouse-up on the grid; nothing in this part
   ''' clears it.
   ''' </summary>
   Private mblnValueChanged As Boolean
   Private mblnRowsCountChanged As Boolean
   ''' <summary>
   ''' Cleared by a left mouse-down; HeaderDisplayHandler sets it to True on every right click after
   ''' the first.
   ''' </summary>
   Private mblnIsResize As Boolean
   ''' <summary>
   ''' Becomes True on the first HeaderDisplayHandler call and is never reset here, so later calls
   ''' take the resize branch.
   ''' </summary>
   Private mblnIsRightClicked As Boolean
   ''' <summary>
   ''' While True, adding scrips is refused with a wait message, the same as for a temporary market
   ''' watch.
   ''' </summary>
   Private mSilentLoad As Boolean
   ''' <summary>
   ''' Holds the token collection that is replaced from the grid before each local token save.
   ''' </summary>
   Private mController As ZALRORO.LocalMarketWatch.MarketWatchController

   ''' <summary>
   ''' Shows NCDEX contracts in the shared gfrmContract slot. A live window whose Name equals
   ''' frmContractNCDEX's type name is reused: it is reloaded, shown and activated. Any other window
   ''' in the slot, or a disposed one, is closed and replaced by a new form. A failed Show is
   ''' swallowed, so the new form still gets its contracts loaded.
   ''' </summary>
   Public Sub ShowNCDEXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractNCDEX

      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractNCDEX).Name Then
            lfrmTemp = CType(gfrmContract, frmContractNCDEX)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractNCDEX
      ' With MDI mode on and no separate owner set, the window joins this form's MDI parent;
      ' otherwise it goes under the main MDI form.
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      ' The contracts are loaded after Show, so the form is already created when ShowContracts
      ' runs.
      lfrmTemp = CType(gfrmContract, frmContractNCDEX)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow as ShowNCDEXContracts, with frmContractNMCE.
   ''' </summary>
   Public Sub ShowNMCEContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractNMCE
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractNMCE).Name Then
            lfrmTemp = CType(gfrmContract, frmContractNMCE)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractNMCE
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractNMCE)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow as ShowNCDEXContracts, with frmContractZALVITROComm.
   ''' </summary>
   Public Sub ShowBSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractZALVITROComm
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractZALVITROComm).Name Then
            lfrmTemp = CType(gfrmContract, frmContractZALVITROComm)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractZALVITROComm
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractZALVITROComm)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow as ShowNCDEXContracts, with frmContractNSEComm.
   ''' </summary>
   Public Sub ShowNSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractNSEComm
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractNSEComm).Name Then
            lfrmTemp = CType(gfrmContract, frmContractNSEComm)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractNSEComm
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractNSEComm)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow as ShowNCDEXContracts, with frmContractMCX.
   ''' </summary>
   Public Sub ShowMCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractMCX
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractMCX).Name Then
            lfrmTemp = CType(gfrmContract, frmContractMCX)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractMCX
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractMCX)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow as ShowNCDEXContracts, with frmContractMCXCurrency.
   ''' </summary>
   Public Sub ShowMCXCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractMCXCurrency
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractMCXCurrency).Name Then
            lfrmTemp = CType(gfrmContract, frmContractMCXCurrency)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractMCXCurrency
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractMCXCurrency)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow as ShowNCDEXContracts, with frmContractDGCX.
   ''' </summary>
   Public Sub ShowDGCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
      Dim lfrmTemp As frmContractDGCX
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractDGCX).Name Then
            lfrmTemp = CType(gfrmContract, frmContractDGCX)
            lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractDGCX
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractDGCX)
      lfrmTemp.ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
   End Sub

   ''' <summary>
   ''' Same reuse-or-replace flow, with frmContractBSEEGR and a three-argument ShowContracts.
   ''' glngCMToken and gstrCMExchange are parameters here, passed through unchanged; the token
   ''' arrives as a String.
   ''' </summary>
   Public Sub ShowBSEEGRContracts(ByVal pstrSymbol As String, ByVal glngCMToken As String, ByVal gstrCMExchange As String)
      Dim lfrmTemp As frmContractBSEEGR
      If gfrmContract IsNot Nothing Then
         If Not gfrmContract.IsDisposed AndAlso gfrmContract.Name = GetType(frmContractBSEEGR).Name Then
            lfrmTemp = CType(gfrmContract, frmContractBSEEGR)
            lfrmTemp.ShowContracts(pstrSymbol, glngCMToken, gstrCMExchange)
            gfrmContract.Show()
            gfrmContract.Activate()
            Exit Sub
         Else
            gfrmContract.Close()
         End If
      End If
      gfrmContract = New frmContractBSEEGR
      If gblnIsMDIFormSet AndAlso SetMultiFrmOnwer Is Nothing Then
         gfrmContract.MdiParent = MdiParent
      Else
         gfrmContract.MdiParent = gfrmMDI
      End If
      Try
         gfrmContract.Show()
      Catch ex As Exception
      End Try
      lfrmTemp = CType(gfrmContract, frmContractBSEEGR)
      lfrmTemp.ShowContracts(pstrSymbol, glngCMToken, gstrCMExchange)
   End Sub

   Private Sub frmMultiLegMW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
      ' Setting Handled stops the tilde, pipe, single quote, double quote and comma from reaching
      ' the focused control; all other keys pass through.
      If e.KeyChar = "~"c Or e.KeyChar = "|"c Or e.KeyChar = "'"c Or e.KeyChar = """"c Or e.KeyChar = ","c Then
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Runs on Closed, so it cannot cancel the close. With a worksheet open and the close flag set,
   ''' Yes kills only the first process named CloseProcessText, resets the flag and opens the
   ''' maintain dialog. No and Cancel do nothing more. Without a worksheet or the flag, the dialog
   ''' opens directly.
   ''' </summary>
   Private Sub frmMultiLegMW_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
      If mMarketwatchHelper.getExcelWorkSheet() IsNot Nothing AndAlso gblnIsCloseMWBtnClickForClosing Then
         If MyMessage.Show(gstrSTRATEGY_CLOSE_CONFIRM, gstrMESSAGEBOX_CAPTION, Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
            Dim larrProcesses() As Process = Process.GetProcessesByName(CloseProcessText)
            If larrProcesses.Length > 0 Then larrProcesses(0).Kill()
            gblnIsCloseMWBtnClickForClosing = False
            SplitExchangeLink(Nothing, Nothing)
         End If
      Else
         SplitExchangeLink(Nothing, Nothing)
      End If
   End Sub

   ''' <summary>
   ''' Opens the arbitrage maintain dialog modally for this market watch. While the dialog is open,
   ''' its MarketWatchUpdated event reloads the grid through LoadMultiLegMW. The handler is removed
   ''' and the dialog disposed afterwards, so the dialog no longer calls into this form. Any
   ''' exception is shown in a message box.
   ''' </summary>
   Private Sub SplitExchangeLink(ByVal sender As Object, ByVal e As EventArgs)
      Try
         Dim lfrmAddMultiLegMW As New frmMaintainArbritrageMarketWatch
         lfrmAddMultiLegMW.MarketWatchId = mMarketWatchId
         If mblnIsTemporaryMarketWatch Then lfrmAddMultiLegMW.IsTemporaryMarketWatch = True
         AddHandler lfrmAddMultiLegMW.MarketWatchUpdated, AddressOf LoadMultiLegMW
         lfrmAddMultiLegMW.ShowDialog()
         ' After ShowDialog returns, a dialog whose mLoaded is False is also closed before it is
         ' disposed.
         If Not lfrmAddMultiLegMW.mLoaded Then lfrmAddMultiLegMW.Close()
         RemoveHandler lfrmAddMultiLegMW.MarketWatchUpdated, AddressOf LoadMultiLegMW
         lfrmAddMultiLegMW.Dispose()
      Catch ex As Exception
         MyMessage.Show(ex.Message, gstrMESSAGEBOX_CAPTION, Text, CustomDialogIcons.Question)
      End Try
   End Sub

   Private Sub AccountLink(ByVal sender As Object, ByVal e As EventArgs)
      gfrmMDI.OpenUserSettings(Nothing, True)
   End Sub

   ''' <summary>
   ''' User save: a full save, then the row-change flag is cleared and a confirmation shown. When
   ''' blnSaveNormalMarketWatchCounter is True, the default argument also makes the token save show
   ''' its own message, so two messages can appear.
   ''' </summary>
   Private Sub SaveMarketWatch(ByVal sender As Object, ByVal e As EventArgs)
      SaveMarketWatch()
      mblnRowDataChanged = False
      MyMessage.Show(gstrMARKET_WATCH_SAVED, gstrMESSAGEBOX_CAPTION, Text, CustomDialogIcons.Question)
   End Sub

   ''' <summary>
   ''' Optionally saves the tokens locally first, forwarding blnUpdateBdBd as the show-message flag.
   ''' It then posts every row's leg ids and states to the edit URL.
   ''' </summary>
   Private Sub SaveMarketWatch(Optional ByVal blnUpdateBdBd As Boolean = True)
      Dim lstrResult As String = Nothing
      If blnSaveNormalMarketWatchCounter Then
         SaveMarketWatchTokens(blnUpdateBdBd)
      End If

      ' Keys and values are parallel lists; every Add to one is paired with an Add to the other,
      ' so index i of both forms one pair.
      Dim lstrKeys As New ArrayList
      Dim lstrValues As New ArrayList
      Dim lstrURL As String

      Dim lstrRowsArray() As MWRow = MW_frexMultiLeg.MW_Rows_Array

      lstrURL = Constants.MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS

      lstrKeys.Add(gstrREQ_MAR_WATCH_ID)
      lstrValues.Add(MarketWatchId.ToString())

      lstrKeys.Add(gstrROW_STATE)
      lstrValues.Add(mMarketwatchHelper.ROWSTATE.ToString())

      lstrKeys.Add(gstrQUANTITY_STATE)
      ' Declared quantity is rows times MaxLegs, for example 3 rows × 4 = "12". The loop below
      ' writes one entry per element of each row's IDs, so the two match only when every row has
      ' MaxLegs IDs.
      lstrValues.Add((lstrRowsArray.Length * CInt(mMarketwatchHelper.MaxLegs)).ToString)

      ' Running counter that numbers the entries across rows. With 4 legs per row, row 0 writes
      ' ID0–ID3 and row 1 starts at ID4, each tagged with its row number.
      Dim lintCurrentQuantity As Short = 0
      For lintRowCount As Short = 0 To lstrRowsArray.Length - 1
         For lintLegCount As Short = 0 To lstrRowsArray(lintRowCount).IDs.Length - 1

            lstrKeys.Add(gstrID & lintCurrentQuantity)
            lstrValues.Add(lstrRowsArray(lintRowCount).IDs(lintLegCount).ToString())

            lstrKeys.Add(gstrROW_NUMBER & lintCurrentQuantity)
            lstrValues.Add(lintRowCount.ToString())

            lstrKeys.Add(gstrSTATES & lintCurrentQuantity)
            lstrValues.Add(lstrRowsArray(lintRowCount).RowStates(lintLegCount).ToString())

            lintCurrentQuantity = lintCurrentQuantity + 1
         Next
      Next

      ' Two pairs with empty key and empty value are appended after all leg entries, and the
      ' arrays sent end with them.
      lstrKeys.Add("")
      lstrValues.Add("")

      lstrKeys.Add("")
      lstrValues.Add("")

      ' ArrayList.ToArray with the String type produces the String() arrays that
      ' SendHTTPRequestCommand takes.
      lstrResult = SendHTTPRequestCommand(lstrURL, CType(lstrKeys.ToArray(GetType(System.String)), String()), CType(lstrValues.ToArray(GetType(System.String)), String()), False, Nothing, False, "")

   End Sub

   ''' <summary>
   ''' Rebuilds the controller's tokens from the grid and saves them. The save runs only when there
   ''' is at least one token, and the message shows only when the save returns True and
   ''' blnShowMessage is set.
   ''' </summary>
   Private Sub SaveMarketWatchTokens(Optional ByVal blnShowMessage As Boolean = True)

      Dim lstrRowsArray() As MWRow = MW_frexMultiLeg.MW_Rows_Array

      Dim lobjMarketWatchTokensCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
      ' The previous collection is emptied before the property is pointed at a new collection
      ' built from the grid.
      mController.MarketWatchTokens.Clear()
      mController.MarketWatchTokens = ConstructTokensFromControl()

      If mController.MarketWatchTokens.Count > 0 Then
         If mController.SaveMarketWatchTokens() Then
            If blnShowMessage Then
               MyMessage.Show(gstrMarketWatchSaved, gstrMESSAGEBOX_CAPTION, gstrSaveMWCaptionText, CustomDialogIcons.Information)
            End If
         End If
      End If

   End Sub

   ''' <summary>
   ''' Flattens the grid into one token per row and leg. A null or empty row array yields an empty
   ''' collection. The leg count comes from row 0's Tokens and is applied to every row. For example,
   ''' 2 rows × 3 legs give 6 tokens, with RowNumber 0,0,0,1,1,1 and LegId 0,1,2,0,1,2.
   ''' </summary>
   Public Function ConstructTokensFromControl() As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
      Dim lobjMarketWatchTokensCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

      If MW_frexMultiLeg.MW_Rows_Array IsNot Nothing AndAlso MW_frexMultiLeg.MW_Rows_Array.Length > 0 Then
         Dim lintLegsPerRow As Integer = MW_frexMultiLeg.MW_Rows_Array(0).Tokens.Length
         For lintRowLoop As Integer = 0 To MW_frexMultiLeg.MW_Rows_Array.Length - 1

            For lintLegLoop As Integer = 0 To lintLegsPerRow - 1
               Dim lobjMarketWatchToken As New ZALRORO.LocalMarketWatch.MarketWatchToken
               lobjMarketWatchToken.Id = MW_frexMultiLeg.MW_Rows_Array(lintRowLoop).IDs(lintLegLoop)
               lobjMarketWatchToken.MarketWatchId = mMarketWatchId
               lobjMarketWatchToken.RowNumber = lintRowLoop
               lobjMarketWatchToken.LegId = lintLegLoop
               ' Exchange, segment and token are all parsed from the same per-leg KeysTEM value by
               ' the three GetXFromSelectedLegKey helpers.
               lobjMarketWatchToken.ExchangeId = GetExchangeIdFromSelectedLegKey(MW_frexMultiLeg.MW_Rows_Array(lintRowLoop).KeysTEM(lintLegLoop))
               lobjMarketWatchToken.SegmentId = GetMarketIdFromSelectedLegKey(MW_frexMultiLeg.MW_Rows_Array(lintRowLoop).KeysTEM(lintLegLoop))
               lobjMarketWatchToken.Token = GetTokenFromSelectedLegKey(MW_frexMultiLeg.MW_Rows_Array(lintRowLoop).KeysTEM(lintLegLoop))
               lobjMarketWatchToken.RowState = MW_frexMultiLeg.MW_Rows_Array(lintRowLoop).RowStates(lintLegLoop)
               lobjMarketWatchTokensCollection.Add(lobjMarketWatchToken)
            Next
         Next
      End If
      Return lobjMarketWatchTokensCollection

   End Function

   ''' <summary>
   ''' This function will help to fetch the total no of rows being displayed in the MW Grid.
   ''' </summary>
   Private Function getRowCount() As Integer
      ' A null row array gives 0, and so does any exception while reading it.
      Dim lintRowCount As Integer = 0
      Try
         Dim larrMWRows() As MultiLegMW.MWRow = MW_frexMultiLeg.MW_Rows_Array

         If larrMWRows IsNot Nothing Then
            lintRowCount = larrMWRows.Length
         End If

         Return lintRowCount

      Catch ex As Exception
         Return 0
      End Try
   End Function

   ''' <summary>
   ''' Does nothing unless the caller passes True; the default is False.
   ''' </summary>
   Public Sub ShowAddScrip(Optional ByVal pblnShowScripAddControl As Boolean = False)
      If pblnShowScripAddControl Then
         ' A temporary market watch, or one still loading silently, gets a wait message instead of
         ' the add control.
         If mblnIsTemporaryMarketWatch OrElse mSilentLoad Then
            MyMessage.Show(mstrWaitWhileDataLoaded, gstrMESSAGEBOX_CAPTION, gstrALERT_CAPTION, CustomDialogIcons.Information)
         Else
            ' The add control opens only when checkForMaxScrips returns False. It receives the
            ' number of leg-wise columns as the leg count, together with the helper's exchanges,
            ' markets and leg names.
            If Not checkForMaxScrips() Then
               ShowScripAddControl(CShort(mMarketwatchHelper.MW_Leg_Wise_Columns.Length), mMarketwatchHelper.Exchanges, mMarketwatchHelper.Markets, mMarketwatchHelper.LegNames, mMarketWatchId, Me, MKT_EQUITY)
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Same gate as ShowAddScrip with the flag set, but always attempted.
   ''' </summary>
   Private Sub tsmiAddScripSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      If mblnIsTemporaryMarketWatch OrElse mSilentLoad Then
         MyMessage.Show(mstrWaitWhileDataLoaded, gstrMESSAGEBOX_CAPTION, gstrALERT_CAPTION, CustomDialogIcons.Information)
      Else
         If Not checkForMaxScrips() Then
            ShowScripAddControl(CShort(mMarketwatchHelper.MW_Leg_Wise_Columns.Length), mMarketwatchHelper.Exchanges, mMarketwatchHelper.Markets, mMarketwatchHelper.LegNames, mMarketWatchId, Me, MKT_EQUITY)
         End If
      End If
   End Sub

   Private Sub tsmiAdvanceSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try

         ' Fetches contracts for the exchange id of EX_USE in market MKT_CURRENCY_VALUE, with an
         ' empty filter string and the size argument shown.
         Dim lobjContract As Utilities.ScriptCollection = gobjSocket.ScriptDetails.GetContracts(CInt(gobjDBI.GetExchangeId(EX_USE)), CInt(MKT_CURRENCY_VALUE), String.Empty, 10000000)
         If lobjContract IsNot Nothing AndAlso lobjContract.Count > 0 Then
            ' Only a non-empty result is added to the grid, followed by a colour refresh. The
            ' collection is then cleared. Any exception is ignored silently.
            AddSearchedScrips(Nothing, lobjContract, False)
            RefreshColorSettings()
            lobjContract.Clear()
            lobjContract = Nothing
         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Forwards the menu's Buy click to the main MDI form with no argument.
   ''' </summary>
   Private Sub CMBuyOrderDelegate(ByVal sender As Object, ByVal e As EventArgs) Handles MarketWatchMenuBuy.Click
      gfrmMDI.CMBuyOrder(Nothing)
   End Sub

   Private Sub ShowMarketByPriceForm(ByVal sender As Object, ByVal e As EventArgs)
      Dim larrMWColumns() As MultiLegMW.MWColumn
      Dim lfrmTemp As frmMDI
      Try
         larrMWColumns = mMarketwatchHelper.getMarketWatchControl.MW_Columns_Array

         ' Without a separate owner, an MDI parent must be a frmMDI; with no MDI parent the main
         ' MDI form is used. If the cast throws, the method returns without opening the depth view.
         If SetMultiFrmOnwer Is Nothing AndAlso MdiParent IsNot Nothing Then
            lfrmTemp = CType(MdiParent, frmMDI)
         Else
            lfrmTemp = gfrmMDI
         End If

      Catch ex As Exception
         Exit Sub
      End Try
      ' Opens the depth view through the frmMDI chosen above, passing a synthetic Escape key
      ' event.
      lfrmTemp.ShowMarketByPrice(New KeyEventArgs(Keys.Escape))
   End Sub

   ''' <summary>
   ''' Forwards the menu's Sell click to the main MDI form with no argument.
   ''' </summary>
   Private Sub CMSellOrderDelegate(ByVal sender As Object, ByVal e As EventArgs) Handles MarketWatchMenuSell.Click
      gfrmMDI.CMSellOrder(Nothing)
   End Sub

   Private Sub MwControl_TokensChangedInRows(ByVal tokenString() As String, ByVal rowCount As Integer, ByVal orderOffset As Integer)
      mblnRowDataChanged = True
   End Sub

   Private Sub MW_frexMultiLeg_RowsCountChanged(ByVal intRowsCount As Integer)
      mblnRowsCountChanged = True
   End Sub

   Private Sub MW_frexMultiLeg_TokenChangedInColumn(ByVal strToken As String, ByVal intColumn As Short, ByVal intRow As Short)
      ' Any token change in a column marks the value as changed.
      mblnValueChanged = True
   End Sub

   ''' <summary>
   ''' A row reorder saves the new order locally at once, without a message and without the HTTP
   ''' post, but only when blnSaveNormalMarketWatchCounter is True.
   ''' </summary>
   Private Sub MW_frexMultiLeg_RowOrderChanged(ByVal par_arrMWRows() As MultiLegMW.MWRow)
      If blnSaveNormalMarketWatchCounter Then
         mController.MarketWatchTokens.Clear()
         mController.MarketWatchTokens = ConstructTokensFromControl()
         mController.SaveMarketWatchTokens()
      End If
   End Sub

   ''' <summary>
   ''' Any mouse-up on the grid, whatever the button, marks the value as changed.
   ''' </summary>
   Private Sub MW_frexMultiLeg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
      mblnValueChanged = True
   End Sub

   ''' <summary>
   ''' Form.ToString gives the type name, a comma and the caption. The text before the first comma
   ''' is trimmed and the id appended with no separator. For example, "App.frmMultiLegMW_1, Text: X"
   ''' with id 42 gives "App.frmMultiLegMW_142". On any exception the base string is returned.
   ''' </summary>
   Public Overrides Function ToString() As String
      Try
         Dim lstrComponents() As String
         lstrComponents = MyBase.ToString().Split(","c)
         Return lstrComponents(0).Trim() + CType(mMarketWatchId, String)
      Catch ex As Exception
         Return MyBase.ToString()
      End Try
   End Function

   ''' <summary>
   ''' Runs on Closing and detaches the HeaderDisplay handler; a failure to detach is ignored.
   ''' </summary>
   Private Sub frmMultiLegMW_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
      Try
         RemoveHandler HeaderDisplay, AddressOf HeaderDisplayHandler
      Catch ex As Exception
      End Try
   End Sub

   Private Sub MW_frexMultiLeg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
      If e.Button = MouseButtons.Left Then
         mblnIsResize = False
      End If
      If e.Button = MouseButtons.Right Then
         ' When gintMarketWatchRightClickSetting is 1 or 5, a right click uses the double-click
         ' exchange and market strings; any other value uses the right-click ones.
         If gintMarketWatchRightClickSetting = 1 OrElse gintMarketWatchRightClickSetting = 5 Then
            Call HeaderDisplayHandler(gstrMarketWatchDoubleClickExchange, gstrMarketWatchDoubleClickMarket)
         Else
            Call HeaderDisplayHandler(gstrMarketWatchRightClickExchange, gstrMarketWatchRightClickMarket)
         End If
      End If
   End Sub

   ''' <summary>
   ''' Prepares the header menu for the given exchange and market. The common items are made
   ''' visible, and each label becomes its caption, a line feed, then the exchange. The items are
   ''' then hidden again when the grid has no current key or the market matches none of the known
   ''' kinds.
   ''' </summary>
   Private Sub HeaderDisplayHandler(ByVal pstrExchange As String, ByVal pstrMarket As String)
      If mblnIsRightClicked = False Then
         mblnIsResize = False
         mblnIsRightClicked = True
      Else
         mblnIsResize = True
      End If

      tlsHeaderSETTINGS.Visible = True
      tlsHeaderBUY.Visible = True
      tlsHeaderSELL.Visible = True
      tlsHeaderDEPTH.Visible = True
      tlsHeaderOI.Visible = True
      tlsHeaderLTQ.Visible = True
      tlsHeaderCANCEL.Visible = True
      tlsHeaderClose.Visible = True

      tlsHeaderDEPTH.Text = gstrDEPTH & vbLf & pstrExchange
      tlsHeaderSETTINGS.Text = gstrSETTINGS & vbLf & pstrExchange
      tlsHeaderBUY.Text = gstrBUY & vbLf & pstrExchange
      tlsHeaderSELL.Text = gstrSELL & vbLf & pstrExchange
      tlsHeaderOI.Text = gstrOI & vbLf & pstrExchange
      tlsHeaderLTQ.Text = gstrDISPLAY & vbLf & pstrExchange
      tlsHeaderCANCEL.Text = gstrCANCEL & vbLf & pstrExchange
      tlsHeaderClose.Text = gstrCLOSE & vbLf & pstrExchange

      If MW_frexMultiLeg.GetCurrentKey Is Nothing Then
         tlsHeaderModify.Visible = False
         tlsHeaderCustom.Visible = False
         tsHeaderDisplay.Visible = False
         tlsHeaderSETTINGS.Visible = False
         tlsHeaderBUY.Visible = False
         tlsHeaderSELL.Visible = False
         tlsHeaderDEPTH.Visible = False
         tlsHeaderOI.Visible = False
         tlsHeaderLTQ.Visible = False
         tlsHeaderCANCEL.Visible = False
         tlsHeaderClose.Visible = False
      Else
         ' The market string is matched by substring in this order: options, commodity, COMEX,
         ' currency; the first match wins. A market containing both the options and currency
         ' strings takes the options branch, which also shows the custom and option-chain items.
         If pstrMarket.Contains(gstrOPTIONS) Then
            tlsHeaderModify.Text = gstrMODIFY & vbLf & pstrExchange
            tlsHeaderModify.Visible = True
            tlsHeaderCustom.Visible = True
            tsHeaderDisplay.Visible = True
            tsHeaderDisplay.Text = gstrDISPLAY & vbLf & pstrExchange & gstrOPTION_CHAIN
         ElseIf pstrMarket.Contains(gstrCOMMODITY) Then
            tlsHeaderModify.Text = gstrMODIFY & vbLf & pstrExchange
            tlsHeaderModify.Visible = True
            tlsHeaderCustom.Visible = False
            tsHeaderDisplay.Visible = False
         ElseIf pstrMarket.Contains(gstrCOMEX) Then
            tlsHeaderModify.Text = gstrMODIFY & vbLf & pstrExchange
            tlsHeaderModify.Visible = True
            tlsHeaderCustom.Visible = False
            tsHeaderDisplay.Visible = False
         ElseIf pstrMarket.Contains(gstrCURRENCY) Then
            tlsHeaderModify.Text = gstrMODIFY & vbLf & pstrExchange
            tlsHeaderModify.Visible = True
            tlsHeaderCustom.Visible = False
            tsHeaderDisplay.Visible = False
         Else
            ' Unmatched markets hide every item, and this is the only branch that sets
            ' tlsHeaderAVG, leaving it hidden.
            tlsHeaderModify.Visible = False
            tlsHeaderCustom.Visible = False
            tsHeaderDisplay.Visible = False
            tlsHeaderSETTINGS.Visible = False
            tlsHeaderBUY.Visible = False
            tlsHeaderSELL.Visible = False
            tlsHeaderDEPTH.Visible = False
            tlsHeaderAVG.Visible = False
            tlsHeaderOI.Visible = False
            tlsHeaderLTQ.Visible = False
            tlsHeaderCANCEL.Visible = False
            tlsHeaderClose.Visible = False
         End If
      End If
   End Sub

End Class

''' <summary>
''' Lets the user pick a corporate-action type and optional symbol, asks the server for matching
''' records and shows them in the inherited list control. On load, the action combo is filled from
''' resources and the symbol box gets its equity symbol choices. The Fetch button runs Fetch_Data,
''' which sends the selections as parallel name/value arrays. The reply reaches the list only when
''' its first field signals success.
''' </summary>
Public Class frmCorporateAnalysis

    Private Sub frmCorporateAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clearing first keeps a repeated load from duplicating entries.
        Me.cboActions.Items.Clear()

        Me.cboActions.Items.Add(My.Resources.MM_CORP_ACTION_LBL)
        Me.cboActions.Items.Add(My.Resources.LBL_PLACE_ID)
        Me.cboActions.Items.Add(My.Resources.LBL_TAKEOVER_ID)
        Me.cboActions.Items.Add(My.Resources.GRID_ANALYSISTYPE_TARGET)
        Me.cboActions.Items.Add(My.Resources.LBL_PAY_ID)


        Me.cboActions.Items.Add(My.Resources.ADD_ANNOUNCEMENT)

        Me.cboActions.Focus()

        If (gobjUtilityScript IsNot Nothing) OrElse False Then
            Me.txtSymbol.ChoiceswithBlank = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "", False, False)
        Else
            Me.txtSymbol.ChoiceswithBlank = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "", False, False, "", "")
        End If

        Try
            ' A resize error is swallowed so the form still opens.
            ScreenDimensioned(Me.TableLayoutPanel1, 8.25D)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnFetch_Click(sender As Object, e As EventArgs) Handles btnFetch.Click
        Fetch_Data()
    End Sub

    Private Sub Fetch_Symbols()
        Try
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Fetch_Data()
        Try
            ' An empty action returns before the cursor or button state changes, so nothing needs
            ' restoring.
            If Me.cboActions.Text.Trim.Length = 0 Then
                Windows.Forms.MessageBox.Show(My.Resources.MISSING_COLONS_CORPORATE_ANALYSIS, "Corporate Analysis")
                Return
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.btnFetch.Enabled = False
            Me.lblnote.Text = ""

            ' Old rows are cleared first, so a failed fetch leaves the list empty rather than
            ' stale.
            Me.ctlInheritedList.ClearObjects()

            Dim lsMessage As String
            Dim oRecHelper As RecordSplitter.RecordHelper

            ''---Get data--
            Dim lsMArray(5) As String 'HAVING 6 PARAMS
            ' Names and values are matched by index.
            Dim lsMValueArray(5) As String

            lsMArray(0) = "ActionType"
            lsMValueArray(0) = Me.cboActions.Text.Trim()

            lsMArray(1) = "Symbol"
            lsMValueArray(1) = Me.txtSymbol.Text.Trim()

            lsMArray(2) = "UnExpired only"
            If Me.chkUnExpiredOnly.Checked Then
                lsMValueArray(2) = Constants.General.C_YES
            Else
                lsMValueArray(2) = Constants.General.C_NO
            End If

            lsMessage = GetDataFromServer(ScannerRequests.CORPORATE_ANALYSIS, lsMArray, lsMValueArray, False, Nothing, False, "")
            oRecHelper = New RecordSplitter.RecordHelper(lsMessage)

            ' getField(0, 0) is read as the status flag, and the whole message is passed to the
            ' list.
            If oRecHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                Me.ctlInheritedList.SetMessage(lsMessage)
            Else
                Me.lblnote.Text = My.Resources.FETCHING_FAILED
                Windows.Forms.MessageBox.Show(My.Resources.ERR_IN_FETCHING_DATA, "Corporate Analysis")
                ' Exit Sub skips the reset after End Try, so the cursor is reset here; Finally
                ' still re-enables the button.
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

        Catch ex As Exception
        Finally
            Me.btnFetch.Enabled = True
        End Try

        ' Also reached after a caught exception, since execution resumes after End Try.
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>Sets the panel's font to the given size, keeping its face.</summary>
    Private Sub ScreenDimensioned(ByVal pobjPanel As Control, ByVal pdecSize As Decimal)
        ' CSng converts, for example, 8.25D to 8.25 for the Font constructor. This constructor
        ' creates a regular-style font, so bold or italic on the panel is lost.
        pobjPanel.Font = New Font(pobjPanel.Font.FontFamily, CSng(pdecSize))
    End Sub

End Class

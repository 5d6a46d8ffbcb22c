' Manages arbitrage portfolios and their detail rows, each row holding a symbol or index, a
' series, a weightage and a contract choice. On load, the portfolio combo and htblPortfolio are
' filled by ArbitragePortfolio.ListShared, and every detail row is listed. ShowEntryLines switches
' between browsing portfolios and typing a new portfolio name; while the name is being typed, the
' Delete button acts as Cancel. ShowRecordLines switches the detail rows between normal mode and
' edit mode, where Edit and Delete become Save and Cancel. An edit must start with PreEditRecord,
' which loads the selected row into mpobjPortfolio; PortfolioDataEntry later reads that object
' when it saves, and uses the Edit button's caption to choose between saving an edit and adding a
' row.
Imports InheritedList
Imports Constants.a
Imports CommonDialog
Imports GUI

Public Class frmPortfolio
    Inherits GUI.cmpForm


#Region "Constructor and Custom Method(s)."
    ''' <summary>
    ''' Portfolio objects, used by PreEditRecord to find the portfolio that owns a detail row;
    ''' portfolios added here are keyed by their mintID.
    ''' </summary>
    Dim htblPortfolio As Hashtable
    ''' <summary>
    ''' Detail row being edited, set by PreEditRecord and read by ShowRecordLines and the edit
    ''' branch of PortfolioDataEntry; it is not reset when an edit ends.
    ''' </summary>
    Dim mpobjPortfolio As ArbitragePortfolioDetails
    ''' <summary>
    ''' Set to True only when PortfolioDataEntry saves an edit; EditRecord reads it to decide
    ''' whether to leave edit mode.
    ''' </summary>
    Dim mblnRecordSaved As Boolean
    ''' <summary>
    ''' Assigns the data provider to Portfolio.GetDataForStocks when the form is built, before Load
    ''' lists any portfolios.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        MyBase.New()
        Me.InitializeComponent()
        Portfolio.GetDataForStocks = pobjGetDataForStocks
    End Sub

#End Region

#Region "Form Regions"
    Private Sub frmPortfolio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            ' Fills cboPortfolios before its index is set below, so that setting the index has an
            ' item to select.
            ListPortfolios()
            lstPortfolioDetails.SetMessage(ArbitragePortfolioDetails.ListPortfolioDetails(""))
            ' The contract is set first; selecting a portfolio on the next line raises
            ' SelectedIndexChanged, which overwrites the contract with that portfolio's FutureLeg.
            If cboPContract.Items.Count > 0 Then cboPContract.SelectedIndex = 0
            If cboPortfolios.Items.Count > 0 Then cboPortfolios.SelectedIndex = 0
            txtSymbolIndex.CharacterCasing = CharacterCasing.Upper
            txtSeries.CharacterCasing = CharacterCasing.Upper
            txtSeries.Visible = False
            lblSeries.Visible = False
            ' The name box stays hidden until Add switches the form to portfolio entry.
            txtName.Visible = False
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Only changes the layout; nothing is saved until btnSavePortfolio is clicked.
    ''' </summary>
    Private Sub btnAddPortfolio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPortfolio.Click

        ShowEntryLines(True)

    End Sub
    Private Sub btnSavePortfolio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSavePortfolio.Click
        Try
            Cursor = Cursors.WaitCursor
            ' A blank name keeps the form in entry mode so the user can type again.
            If txtName.Text.Trim = "" Then
                MyMessage.Show(vkszRequiresName, "", Me.Text, CustomDialogIcons.Stop)
                txtName.Focus()
            Else
                ' The contract is stored one-based: for example, combo index 0 is passed as 1.
                Dim mobjPortfolio As New ArbitragePortfolio(txtName.Text.Trim, cboPContract.SelectedIndex + 1)
                ' The combo and the hashtable are updated only when Add succeeds; the layout
                ' returns to browsing in either case.
                If mobjPortfolio.Add Then
                    MyMessage.Show(vkszSavedSuccess, "", Me.Text, CustomDialogIcons.Information)
                    cboPortfolios.Items.Add(mobjPortfolio)
                    htblPortfolio.Add(mobjPortfolio.mintID, mobjPortfolio)
                End If
                ShowEntryLines(False)
            End If
            txtName.SelectAll()
            txtName.Focus()
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnDeletePortfolio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeletePortfolio.Click
        Try
            Cursor = Cursors.WaitCursor
            ' While a new name is being typed, this button's caption is Cancel and it only
            ' restores the layout.
            If btnDeletePortfolio.Text = vkszCancel Then
                ShowEntryLines(False)
            Else
                Dim mstrName As String = ""
                Dim mobjPortfolio As ArbitragePortfolio = cboPortfolios.SelectedItem
                If mobjPortfolio Is Nothing Then
                    MyMessage.Show(vkszPortfolioEmpty, "", Me.Text, CustomDialogIcons.Stop)
                    Exit Sub
                End If
                If MyMessage.Show(vkszDeletePortfolio, "", Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    ' The text shown on success is whatever Delete leaves in mstrName.
                    If mobjPortfolio.Delete(mstrName) Then
                        MyMessage.Show(mstrName, "", Me.Text, CustomDialogIcons.Information)
                        cboPortfolios.Items.Remove(mobjPortfolio)
                        ' Walks backward so that removing a row does not shift rows not yet
                        ' checked; column 1 holds the owning portfolio's ID. A non-numeric cell
                        ' makes CDbl throw, and the outer Catch reports it.
                        Dim lintCount As Integer = lstPortfolioDetails.Items.Count - 1
                        For lintIndex As Integer = lintCount To 0 Step -1
                            If CDbl(lstPortfolioDetails.Items(lintIndex).SubItems(1).Text.Trim) = mobjPortfolio.ID Then
                                lstPortfolioDetails.Items(lintIndex).Remove()
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub
    Private Sub btnAddRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRecord.Click
        Try
            Cursor = Cursors.WaitCursor
            PortfolioDataEntry()
            txtSymbolIndex.Focus()
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Two-state action keyed on the Edit button's caption. In Save state it saves the row and
    ''' returns to normal mode only if the save succeeded. In Edit state it loads the selected row
    ''' before ShowRecordLines(False) reads mpobjPortfolio, so the order of those two calls matters.
    ''' </summary>
    Private Sub EditRecord()
        If btnEditRecord.Text = vkszSave Then
            PortfolioDataEntry()
            If mblnRecordSaved Then ShowRecordLines(True)
        ElseIf btnEditRecord.Text = "Edit" Then
            PreEditRecord()
            ShowRecordLines(False)
        End If
        txtSymbolIndex.Focus()
    End Sub
    Private Sub btnEditRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditRecord.Click
        Try
            Cursor = Cursors.WaitCursor

            EditRecord()
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' While editing, the caption is Cancel, and clicking restores normal mode without saving the
    ''' row.
    ''' </summary>
    Private Sub btnDeleteRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRecords.Click
        If btnDeleteRecords.Text = vkszCancel Then
            ShowRecordLines(True)
        ElseIf btnDeleteRecords.Text = "Delete" Then
            If lstPortfolioDetails.SelectedItems Is Nothing OrElse lstPortfolioDetails.SelectedItems.Count <= 0 Then
                MyMessage.Show(vkszEmptyLine, "", Me.Text, CustomDialogIcons.Stop)
            Else
                If MyMessage.Show(vkszDeleteRecord, "", Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    Try
                        Cursor = Cursors.WaitCursor
                        Dim mstrError As String = ""
                        ' The first column holds the detail row's ID; the text is converted to
                        ' Integer implicitly.
                        Dim intAPDID As Integer = lstPortfolioDetails.SelectedItems(0).Text.Trim
                        Dim lobjPFD As New ArbitragePortfolioDetails(intAPDID)
                        If lobjPFD.Delete(mstrError) Then
                            MyMessage.Show(mstrError, "", Me.Text, CustomDialogIcons.Information)
                            lstPortfolioDetails.SelectedItems(0).Remove()
                            ' Reselects the first row so that the next Edit or Delete has a
                            ' selection.
                            If lstPortfolioDetails.Items.Count > 0 Then lstPortfolioDetails.Items(0).Selected = True
                        End If
                    Catch ex As Exception
                        MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
                    Finally
                        Cursor = Cursors.Default
                    End Try
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Loads the selected detail row by its ID, selects its owning portfolio (which raises
    ''' SelectedIndexChanged), then keeps the row in mpobjPortfolio. With no selection it throws
    ''' vkszEmptyLine; every caller of EditRecord catches the exception and shows its message.
    ''' </summary>
    Private Sub PreEditRecord()
        If lstPortfolioDetails.SelectedItems IsNot Nothing AndAlso lstPortfolioDetails.SelectedItems.Count > 0 Then
            Try
                Dim lobjPortfolio As ArbitragePortfolio
                Dim intAPDID As Integer = CInt(lstPortfolioDetails.SelectedItems(0).Text.Trim)
                Dim lobjPFD As New ArbitragePortfolioDetails(intAPDID)
                lobjPFD.PreEdit(intAPDID)
                ' If the portfolio's ID is missing from htblPortfolio, the lookup returns Nothing
                ' and the FutureLeg read below throws.
                lobjPortfolio = CType(htblPortfolio(lobjPFD.mintAPID), ArbitragePortfolio)
                cboPortfolios.SelectedItem = lobjPortfolio
                mpobjPortfolio = lobjPFD
                cboPContract.SelectedIndex = Convert.ToInt16(lobjPortfolio.FutureLeg)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(vkszEmptyLine)
        End If
    End Sub
    ''' <summary>
    ''' Validates the entry fields, then either saves an edit of mpobjPortfolio or adds a new row,
    ''' refreshing the list from the returned RecordHelper. A CDbl failure during validation is
    ''' outside this Try, so it goes up to the caller's Catch.
    ''' </summary>
    Private Sub PortfolioDataEntry()
        mblnRecordSaved = False
        If cboPortfolios.SelectedIndex = -1 _
        Or cboPContract.SelectedIndex = -1 _
        Or txtSeries.Text.Trim = "" _
        Or txtSymbolIndex.Text.Trim = "" _
        Or txtWeightage.Text.Trim = "" Then
            MyMessage.Show(vkszEntryDataEmpty, "", Me.Text, CustomDialogIcons.Stop)
        ElseIf CDbl(txtWeightage.Text.Trim) > 100 Then
            MyMessage.Show(vkszWeightageMax, "", Me.Text, CustomDialogIcons.Stop)
        Else
            Try
                Dim mobjPortfolioDB As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
                If mobjPortfolioDB Is Nothing Then
                    MyMessage.Show(vkszPortfolioSelect, "", Me.Text, CustomDialogIcons.Stop)
                    Exit Sub
                End If
                Dim intIndexStockFlag As Integer
                ' If neither option button is checked, vkiNotChecked is stored.
                If optIndex.Checked = True Then
                    intIndexStockFlag = vkiIndex
                ElseIf optSymbol.Checked = True Then
                    intIndexStockFlag = vkiStock
                Else
                    intIndexStockFlag = vkiNotChecked
                End If
                Dim lobjPortfolioDetailsDB As ArbitragePortfolioDetails
                Dim lobjRecordHelper As RecordSplitter.RecordHelper
                ' The caption Save means an edit is in progress; the exchange, market, segment,
                ' token, row ID and row state come from the loaded row rather than from the form.
                If btnEditRecord.Text = vkszSave Then
                    lobjPortfolioDetailsDB = New ArbitragePortfolioDetails(mobjPortfolioDB.ID, _
                                                                    intIndexStockFlag, _
                                                                    mpobjPortfolio.mintIDExchange, _
                                                                    mpobjPortfolio.mintIDmarket, _
                                                                    mpobjPortfolio.mintID, _
                                                                    mpobjPortfolio.mintIDSegment, _
                                                                    mpobjPortfolio.mintToken, _
                                                                    txtSymbolIndex.Text.Trim, _
                                                                    txtSeries.Text.Trim, _
                                                                    CDbl(txtWeightage.Text.Trim), _
                                                                    mpobjPortfolio.mintRowstate, _
                                                                    cboPContract.SelectedIndex + 1)
                    lobjRecordHelper = lobjPortfolioDetailsDB.Edit()
                    ' Removes the old copy of the edited row before adding the saved version. If
                    ' the selected row is that copy it is removed directly; otherwise the list is
                    ' scanned backward and only the first row whose first column matches is
                    ' removed.
                    If CDbl(lstPortfolioDetails.SelectedItems(0).Text.Trim) = mpobjPortfolio.mintID Then
                        lstPortfolioDetails.SelectedItems(0).Remove()
                    Else
                        Dim lintCount As Integer = lstPortfolioDetails.Items.Count - 1
                        For lintIndex As Integer = lintCount To 0 Step -1
                            If CDbl(lstPortfolioDetails.Items(lintIndex).Text.Trim) = mpobjPortfolio.mintID Then
                                lstPortfolioDetails.Items(lintIndex).Remove()
                                Exit For
                            End If
                        Next
                    End If
                    lstPortfolioDetails.AddListViewRows(lobjRecordHelper)
                    mblnRecordSaved = True
                Else

                    ' A new row passes zero for every ID, the token and the row state, and it
                    ' leaves mblnRecordSaved False.
                    lobjPortfolioDetailsDB = New ArbitragePortfolioDetails(mobjPortfolioDB.ID, _
                                                             intIndexStockFlag, _
                                                             0, 0, 0, 0, 0, _
                                                             txtSymbolIndex.Text.Trim, _
                                                             txtSeries.Text.Trim, _
                                                             CDbl(txtWeightage.Text.Trim), 0, _
                                                             cboPContract.SelectedIndex + 1)
                    lobjRecordHelper = lobjPortfolioDetailsDB.Add()
                    lstPortfolioDetails.AddListViewRows(lobjRecordHelper)
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
            End Try
        End If
    End Sub
#End Region

#Region "Controls Methods()"
    ''' <summary>
    ''' True returns to normal mode by restoring the Edit and Delete captions and clearing the text
    ''' boxes. False enters edit mode by filling the fields from mpobjPortfolio, which must already
    ''' be loaded.
    ''' </summary>
    Private Sub ShowRecordLines(ByVal pblnSave As Boolean)
        If pblnSave Then
            btnEditRecord.Text = "Edit"
            btnDeleteRecords.Text = "Delete"
            pnlPortfolio.Visible = True
            txtName.Text = ""
            txtSymbolIndex.Text = ""
            txtWeightage.Text = ""
            btnAddRecord.Visible = True
        Else
            btnEditRecord.Text = vkszSave
            btnDeleteRecords.Text = vkszCancel
            pnlPortfolio.Visible = False
            txtName.Text = mpobjPortfolio.mintToken
            txtSeries.Text = mpobjPortfolio.mstrSeries
            txtSymbolIndex.Text = mpobjPortfolio.mstrSysmbolIndex
            txtWeightage.Text = mpobjPortfolio.mdblWeightage
            ' Changing optIndex.Checked here raises optSymbolIndex_CheckedChanged, which rewrites
            ' txtSymbolIndex after it was filled above, so it is filled again below.
            If mpobjPortfolio.mintIndexStockFlag = 2 Then
                optIndex.Checked = True
            ElseIf mpobjPortfolio.mintIndexStockFlag = 1 Then
                optSymbol.Checked = True
            End If
            txtSymbolIndex.Text = mpobjPortfolio.mstrSysmbolIndex
            btnAddRecord.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' True hides the portfolio combo and the records panel and shows the name box with Save and
    ''' Cancel; False reverses these changes.
    ''' </summary>
    Private Sub ShowEntryLines(ByVal pblnSave As Boolean)
        If pblnSave Then
            cboPortfolios.Visible = False
            txtName.Visible = True
            pnlRecords.Visible = False
            btnAddPortfolio.Visible = False
            btnSavePortfolio.Visible = True
            btnDeletePortfolio.Text = vkszCancel
            btnFatchPortfolioDetails.Visible = False
        Else
            cboPortfolios.Visible = True
            txtName.Visible = False
            pnlRecords.Visible = True
            btnAddPortfolio.Visible = True
            btnSavePortfolio.Visible = False
            btnDeletePortfolio.Text = "Delete"
            btnFatchPortfolioDetails.Visible = True
        End If
    End Sub
    Public Sub ListPortfolios()
        Try
            If htblPortfolio Is Nothing Then
                htblPortfolio = New Hashtable
            Else
                htblPortfolio.Clear()
            End If
            ' ListShared fills cboPortfolios, and the hashtable it returns replaces the field.
            htblPortfolio = ArbitragePortfolio.ListShared(cboPortfolios, Nothing, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub btnFatchPortfolioDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFatchPortfolioDetails.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim lobjPortfolioHelper As RecordSplitter.RecordHelper
            Dim lobjPortfolioDB As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
            If lobjPortfolioDB Is Nothing Then
                ' With no portfolio selected, the same unfiltered list used on load is shown;
                ' otherwise the list is filtered by the portfolio ID as text.
                lobjPortfolioHelper = ArbitragePortfolioDetails.ListPortfolioDetails("")
            Else
                lobjPortfolioHelper = ArbitragePortfolioDetails.ListPortfolioDetails(lobjPortfolioDB.ID.ToString)
            End If
            lstPortfolioDetails.SetMessage(lobjPortfolioHelper)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the contract combo in step with the chosen portfolio by setting its index to
    ''' FutureLeg. PreEditRecord triggers this handler as well when it selects a portfolio.
    ''' </summary>
    Private Sub cboPortfolios_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPortfolios.SelectedIndexChanged
        Dim lobjPortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
        If lobjPortfolio Is Nothing Then
            MyMessage.Show(vkszPortfolioEmpty, "", Me.Text, CustomDialogIcons.Stop)
        Else
            cboPContract.SelectedIndex = lobjPortfolio.FutureLeg
        End If
    End Sub
    Private Sub txtWeightage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeightage.GotFocus
        txtWeightage.SelectAll()
    End Sub
    ''' <summary>
    ''' Checking the index option fills the symbol box with vkszIndex and selects it so it can be
    ''' typed over; unchecking the option clears the box.
    ''' </summary>
    Private Sub optSymbolIndex_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optIndex.CheckedChanged
        If optIndex.Checked Then
            txtSymbolIndex.Text = vkszIndex
            txtSymbolIndex.SelectAll()

        Else
            txtSymbolIndex.Text = ""
        End If
        txtSymbolIndex.Focus()
    End Sub
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only reapplies the entry layout; pressing Enter does not save the name.
            ShowEntryLines(True)
        End If
    End Sub
    Private Sub frmPortFolio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub txtSymbolIndex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbolIndex.KeyDown
        ' Enter starts or saves an edit, the same as clicking the Edit button.
        If e.KeyCode = Keys.Enter Then
            Try
                EditRecord()
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
            End Try
        End If
    End Sub
#End Region
End Class

' Builds the contract search grid of the contract search form and turns a grid selection back into
' script objects. PopulateOptionListView picks a column layout by market id and starts a fresh
' StringBuilder, mstrBuilder, with a header row. The three row writers then append one delimited
' row per contract to that same builder, so the header has to be written first and each writer's
' field order has to match the titles of its layout. SearchContracts checks the exchange and
' market combos, stores their ids in mintExchangeId and mintMarketId, and calls AddContracts with
' arguments chosen by market. SelectContracts rebuilds mobjSelectedContracts from the selected
' grid items, and the public properties store ids, option lists and a caller object in form fields
' and push values into the matching controls.
Option Explicit On
Imports GUI
Imports Constants
Imports Utilities
Imports CommonDialog
Partial Public Class frmSearchContracts

    Inherits GUI.cmpForm

#Region "Private Methods"

    ''' <summary>
    ''' Appends one row per contract in spCOntracts to mstrBuilder, in the nine-cell order of the
    ''' repo header in PopulateOptionListView: Id, Symbol, Token, SecurityType, SettlementType,
    ''' Transferable, RepoTenure, DisplayExpiryDate, TickSize. Every item must be a BSEREPOContract.
    ''' A Nothing or empty collection appends nothing. mstrBuilder must already exist, and it is
    ''' created in PopulateOptionListView.
    ''' </summary>
    Private Sub AddContractsZALVITROEgrSlb(ByVal pintExchangeId As Integer, ByVal spCOntracts As Utilities.ScriptCollection, ByVal pintMarketId As Integer)

        '*****************************************************************************
        'Purpose   : Function Is Used To Add BSEEGR & BSESLB
        'Parameter :
        'Returns   : None
        'Notes     :
        'Created Date : July/27/2011
        '*****************************************************************************
        '------------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------------

        Dim lobjContract As BSEREPOContract
        Dim lintCount As Integer
        If Not spCOntracts Is Nothing AndAlso spCOntracts.Count > 0 Then
            For lintCount = 0 To spCOntracts.Count - 1
                ' DirectCast throws InvalidCastException for an item of any other type, and rows
                ' already appended for earlier items stay in mstrBuilder; a Nothing item gets past
                ' the cast and fails on the Id read.
                lobjContract = DirectCast(spCOntracts.Item(lintCount), BSEREPOContract)

                ' Id goes in first with no separator before it, so each data row starts with its
                ' first value, while the header rows built in PopulateOptionListView start with a
                ' separator.
                mstrBuilder.Append(lobjContract.Id)
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                ' A blank or whitespace-only field becomes an empty cell, but the separator before
                ' it is still written, so every row keeps all nine cells; for example a contract
                ' with only Id and TickSize set gives Id, then eight separators, with TickSize
                ' after the last one.
                If Not String.IsNullOrWhiteSpace(lobjContract.Symbol) Then
                    mstrBuilder.Append(lobjContract.Symbol)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.Token) Then
                    mstrBuilder.Append(lobjContract.Token)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.SecurityType) Then
                    mstrBuilder.Append(lobjContract.SecurityType)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.SettlementType) Then
                    mstrBuilder.Append(lobjContract.SettlementType)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.Transferable) Then
                    mstrBuilder.Append(lobjContract.Transferable)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.RepoTenure) Then
                    mstrBuilder.Append(lobjContract.RepoTenure)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.DisplayExpiryDate) Then
                    mstrBuilder.Append(lobjContract.DisplayExpiryDate)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.TickSize) Then
                    mstrBuilder.Append(lobjContract.TickSize)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                ' ROW_TERMINATOR closes the row, and the next contract's Id follows straight after
                ' it.
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Appends one bond row per item, nine cells matching the debt header: Id, Symbol, ISIN, Token,
    ''' ActualTickSize, FaceValue, Coupon, Segment and the mapped settlement type. Each item must be
    ''' a Utilities.BOND. Blank fields become empty cells in the same way as in
    ''' AddContractsZALVITROEgrSlb, and mstrBuilder must already hold the header.
    ''' </summary>
    Private Sub AddContractsBSEBOND(ByVal spCOntracts As Utilities.ScriptCollection)

        '*****************************************************************************
        'Purpose   : Function Is Used To Add ZALVITRO BOND contracts
        'Parameter :
        'Returns   : None
        'Notes     :
        'Created Date : July/27/2011
        '*****************************************************************************
        '------------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------------

        Dim lobjContract As Utilities.BOND
        Dim lintCount As Integer
        If Not spCOntracts Is Nothing AndAlso spCOntracts.Count > 0 Then
            For lintCount = 0 To spCOntracts.Count - 1
                lobjContract = DirectCast(spCOntracts.Item(lintCount), Utilities.BOND)

                mstrBuilder.Append(lobjContract.Id)
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.Symbol) Then
                    mstrBuilder.Append(lobjContract.Symbol)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.ISIN) Then
                    mstrBuilder.Append(lobjContract.ISIN)

                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.Token) Then
                    mstrBuilder.Append(lobjContract.Token)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                ' ActualTickSize, not a TickSize field, fills the Tick Size column of the debt
                ' header.
                If Not String.IsNullOrWhiteSpace(lobjContract.ActualTickSize) Then
                    mstrBuilder.Append(lobjContract.ActualTickSize)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.FaceValue) Then
                    mstrBuilder.Append(lobjContract.FaceValue)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.Coupon) Then
                    mstrBuilder.Append(lobjContract.Coupon)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.Segment) Then
                    mstrBuilder.Append(lobjContract.Segment)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                ' The settlement cell is not copied raw. A value equal to EMPTY_SEGMENT_T2,
                ' EMPTY_SEGMENT_XT or EMPTY_SEGMENT_RT is replaced by T2_VALUE, XT_VALUE or
                ' RT_VALUE. A non-blank value matching none of the three appends nothing, which
                ' still leaves an empty cell because the separator is already written.
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjContract.SettlementType) Then
                    If lobjContract.SettlementType = General.EMPTY_SEGMENT_T2 Then

                        mstrBuilder.Append(General.T2_VALUE)
                    ElseIf lobjContract.SettlementType = General.EMPTY_SEGMENT_XT Then

                        mstrBuilder.Append(General.XT_VALUE)
                    ElseIf lobjContract.SettlementType = General.EMPTY_SEGMENT_RT Then

                        mstrBuilder.Append(General.RT_VALUE)
                    End If
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                ' The row closes after the ninth cell, one cell per debt title.
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)


            Next
        End If

    End Sub
    ''' <summary>
    ''' Appends one equity or EGR row per item, eight cells matching the equity header: Id, Symbol,
    ''' Series, CompanyName, Token, BoardLotQuantity, TickSize and a script group. Items are read
    ''' through SecurityBase, so any subclass works for the first seven cells. The group cell
    ''' depends only on the exchange and market ids stored on each item, never on this method's
    ''' parameters.
    ''' </summary>
    Private Sub AddContracts(ByVal pintExchangeId As Integer, ByVal spCOntracts As Utilities.ScriptCollection, ByVal pintMarketId As Integer)

        '*****************************************************************************
        'Purpose   : Function used to add contracts.
        'Parameter :
        'Returns   : None
        'Notes     :
        'Modification History :


        '*****************************************************************************
        Dim lobjSecurityBase As SecurityBase
        Dim lintCount As Integer

        ' A Nothing or empty collection leaves mstrBuilder unchanged.
        If Not spCOntracts Is Nothing AndAlso spCOntracts.Count > 0 Then
            For lintCount = 0 To spCOntracts.Count - 1

                ' Every item must derive from SecurityBase; anything else throws
                ' InvalidCastException before any of its cells are written, while rows for earlier
                ' items stay in the builder.
                lobjSecurityBase = DirectCast(spCOntracts.Item(lintCount), SecurityBase)

                mstrBuilder.Append(lobjSecurityBase.Id)
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjSecurityBase.Symbol) Then
                    mstrBuilder.Append(lobjSecurityBase.Symbol)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)

                If Not String.IsNullOrWhiteSpace(lobjSecurityBase.Series) Then
                    mstrBuilder.Append(lobjSecurityBase.Series)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)

                If Not String.IsNullOrWhiteSpace(lobjSecurityBase.CompanyName) Then
                    mstrBuilder.Append(lobjSecurityBase.CompanyName)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjSecurityBase.Token) Then
                    mstrBuilder.Append(lobjSecurityBase.Token)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjSecurityBase.BoardLotQuantity) Then
                    mstrBuilder.Append(lobjSecurityBase.BoardLotQuantity)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                If Not String.IsNullOrWhiteSpace(lobjSecurityBase.TickSize) Then
                    mstrBuilder.Append(lobjSecurityBase.TickSize)
                Else
                    mstrBuilder.Append(General.EMPTY_STRING)
                End If

                ' For example, an item with ExchangeId EX_ZALVITRO_VALUE, MarketId
                ' MKT_EQUITY_VALUE and Group "A" takes the outer Else branch and writes "A". The
                ' same item with any other ExchangeId also takes that branch but stops at the
                ' first test and writes an empty cell without casting.
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                ' EGR rows read Group from BSEEGR and other rows from ZALVITROSecurity. Each cast runs
                ' only when ExchangeId is ZALVITRO, because AndAlso stops at the first false test, so
                ' non-ZALVITRO contracts always get an empty Sc Group cell. A ZALVITRO contract that is not
                ' of the expected type throws InvalidCastException here.
                If lobjSecurityBase.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjSecurityBase.MarketId = Constants.General.MKT_EGR_VALUE Then
                    '// if script is of type BSEEGR and script group was not set in the DB then
                    '// we do not show the script group on UI but if the script group node is 
                    '// present then we retrieve it in lobjSecurityBase
                    '//

                    If lobjSecurityBase.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso Not String.IsNullOrWhiteSpace(DirectCast(lobjSecurityBase, BSEEGR).Group) Then
                        mstrBuilder.Append(DirectCast(lobjSecurityBase, BSEEGR).Group)
                    Else


                        mstrBuilder.Append(General.EMPTY_STRING)
                    End If
                Else
                    '// if script is of type ZALVITRO-EGRlobjSecurityBase then we do not display the scriptGroupId on the UI
                    '// but if it is present in lobjSecurityBase then we retrieve it
                    '//

                    If lobjSecurityBase.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso Not String.IsNullOrWhiteSpace(DirectCast(lobjSecurityBase, ZALVITROSecurity).Group) Then
                        mstrBuilder.Append(DirectCast(lobjSecurityBase, ZALVITROSecurity).Group)
                    Else


                        mstrBuilder.Append(General.EMPTY_STRING)
                    End If
                End If
                ' Ending the row right after the group cell keeps it at eight cells, one per
                ' equity title.
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Resets lvwContracts and starts mstrBuilder afresh with a header row chosen by pintMarketId,
    ''' dropping any rows built earlier. Each branch sets the same view options. It then writes a
    ''' leading separator, the column titles joined by separators and a row terminator, followed by
    ''' three more terminators. Appending "" adds no characters, so the builder ends with four
    ''' terminators in a row.
    ''' </summary>
    Private Sub PopulateOptionListView(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)

        '*****************************************************************************
        'Purpose   : To populate list view control based upon market selected.
        'Parameter : pintExchangeId As Integer, pintMarketId As Integer
        'Returns   : Nothing
        'Notes     :
        'Modification History :

        '*****************************************************************************

        '// Clear the list view control.
        '//
        Me.lvwContracts.Clear()
        ' Equity and EGR share one layout of eight titles, in the cell order that AddContracts
        ' writes.
        If (pintMarketId = Constants.General.MKT_EQUITY_VALUE) OrElse pintMarketId = Constants.General.MKT_EGR_VALUE Then

            With Me.lvwContracts

                .Clear()
                ' Details view is what shows column titles and sub-item cells; GridLines and
                ' FullRowSelect only change drawing and how a click selects a row.
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                ' A new builder drops whatever an earlier search left in mstrBuilder, so any row
                ' writer that runs after this appends directly after the header.
                mstrBuilder = New Text.StringBuilder

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Inst Id")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Symbol")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Series")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Company")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Token")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("B.Lot Qty")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Tick Size")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Sc Group")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                ' Appending an empty string adds nothing; only the terminator after it changes the
                ' text.
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)

            End With
        ElseIf pintMarketId = Constants.General.MKT_DEBT_VALUE Then
            ' Debt layout: nine titles in the cell order of AddContractsBSEBOND, with Tick Size
            ' over ActualTickSize.
            With Me.lvwContracts

                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrBuilder = New Text.StringBuilder
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Inst Id")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Symbol")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("ISIN")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Token")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Tick Size")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Face Value")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Coupon")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Segment")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Settlement Type")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
            End With
        ElseIf pintMarketId = Constants.General.MKT_SLB_VALUE Then
            ' SLB layout: ten titles, of which only Inst Id, Symbol in fourth place and Company in
            ' fifth place carry text; the rest are empty titles.
            With Me.lvwContracts

                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrBuilder = New Text.StringBuilder

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Inst Id")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Symbol")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Company")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
            End With
        ElseIf pintMarketId = Constants.General.MKT_REPO_VALUE Then

            ' Repo layout, matched by position to the nine cells of AddContractsZALVITROEgrSlb.
            With Me.lvwContracts

                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True
                mstrBuilder = New Text.StringBuilder

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Inst Id")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Symbol")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                ' Nine titles, one per field of AddContractsZALVITROEgrSlb. By position, the blanks sit
                ' over Token, SecurityType, Transferable, RepoTenure and DisplayExpiryDate.
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Settlement Type")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                ' Tick Size is the last of the nine titles, matching TickSize as the last cell of
                ' each repo row.
                mstrBuilder.Append("Tick Size")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)

            End With


        Else
            '// populate the contracts    
            '//
            With Me.lvwContracts

                ' Every market id not handled above, including one that matches no constant, gets
                ' the same ten-title layout as SLB.
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrBuilder = New Text.StringBuilder

                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Inst Id")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Symbol")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("Company")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.COLUMN_SEPERATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
                mstrBuilder.Append("")
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
            End With

        End If


    End Sub

    ''' <summary>
    ''' Replaces the script group combo items with the groups returned by
    ''' UtilityScript.GetInstance.GetDistinctGroup. Clear runs first, so a repeated call replaces
    ''' the list rather than adding to it.
    ''' </summary>
    Private Sub PopulateGroupComboBox()

        ' ********************************************************************
        ' Purpose: To populate Group combo control based on Group.
        '
        ' ********************************************************************

        cboScriptGroup.Items.Clear()

        ' Groups are always loaded for ZALVITRO equity, whatever exchange or market is selected.
        Me.cboScriptGroup.Items.AddRange(UtilitiesHelper.UtilityScript.GetInstance.GetDistinctGroup(General.EX_ZALVITRO_VALUE, General.MKT_EQUITY_VALUE, True, True))
    End Sub

    ''' <summary>
    ''' Rebuilds mobjSelectedContracts from the items selected in lvwContracts. Each item's trimmed
    ''' text is looked up with UtilityScript.GetInstance.GetScript, together with the exchange and
    ''' market ids read from the combo texts. Scripts that are found get those ids written onto them
    ''' and are added, and lookups returning Nothing are skipped. With nothing selected the result
    ''' is an empty collection, not Nothing.
    ''' </summary>
    Private Sub SelectContracts()
        '*****************************************************************************
        'Purpose   : To populate SelectContract based on market and exchange.
        'Parameter : pintExchangeId As Integer, pintMarketId As Integer
        'Returns   : Nothing
        'Notes     :
        'Modification History : 17 July 2011
        '*****************************************************************************
        Dim lstrExchangeName As String
        Dim lobjScript As Utilities.IScript

        ' ******************************************************************************
        ' Get present exchange token from from combobox
        ' ******************************************************************************
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)

        ' ******************************************************************************
        ' Get present market token from from combobox
        ' ******************************************************************************
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)

        ' A new collection is made on each call, so an earlier selection never carries over.
        Me.mobjSelectedContracts = New Utilities.ScriptCollection

        For Each litm As System.Windows.Forms.ListViewItem In Me.lvwContracts.SelectedItems



            ' ******************************************************************************
            ' retrieve script object from list view subitem
            ' ******************************************************************************
            lstrExchangeName = litm.Text.Trim()
            ' lstrExchangeName holds the selected item's text, not an exchange name; it is the key
            ' passed to GetScript.
            lobjScript = UtilitiesHelper.UtilityScript.GetInstance.GetScript(lintExchangeId, lstrExchangeName, lintMarketId)

            If Not lobjScript Is Nothing Then
                ' The ids are written onto the returned script before it is added, so each entry
                ' carries the exchange and market chosen in the combos.
                lobjScript.ExchangeId = lintExchangeId
                lobjScript.MarketId = lintMarketId

                mobjSelectedContracts.Add(lobjScript)
            End If

        Next litm
    End Sub

    ''' <summary>
    ''' Runs when btnSearch is clicked. If no exchange or no market is selected, it shows an
    ''' information message and stops. Otherwise it stores the chosen ids in mintExchangeId and
    ''' mintMarketId, calls AddContracts with the filter values that belong to that market, and then
    ''' selects the first result. Any exception from the search is shown in an error message instead
    ''' of propagating.
    ''' </summary>
    Private Sub SearchContracts() Handles btnSearch.Click
        '*****************************************************************************
        'Purpose   : To search contracts based on the selected exchange and market.
        'Parameter :
        'Returns   : Nothing
        'Notes     :
        'Modification History :
        '*****************************************************************************
        Dim lstrCallOption As String = General.EMPTY_STRING

        If Me.cboExchange.SelectedIndex < 0 Then
            MyMessage.Show("Please select an exchange.", General.EMPTY_STRING, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        ElseIf Me.cboMarket.SelectedIndex < 0 Then
            MyMessage.Show("Please select a market.", General.EMPTY_STRING, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        Else
            ' While mblnSearchInProgress is set, a click returns without searching; the flag is
            ' set only after both combos pass the checks above.
            If mblnSearchInProgress Then
                Exit Sub
            End If
            mblnSearchInProgress = True

            ' The ids come from the combo text through EMS, not from SelectedIndex, so they follow
            ' whatever text the combo shows.
            mintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)
            mintMarketId = mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)

            Try
                ' Equity and EGR search by symbol, series, script group and ISIN; repo searches by
                ' expiry date and the repo contract control; all other markets search by
                ' instrument, option type, expiry, symbol, company, capacity group, strike price
                ' and the call option code.
                If mintMarketId = Constants.General.MKT_EQUITY_VALUE OrElse mintMarketId = Constants.General.MKT_EGR_VALUE Then
                    AddContracts(mintExchangeId, mintMarketId, Me.cboSymbol.Text, Me.cboSeries.Text, Me.cboScriptGroup.Text, Me.cboISIN.Text)
                ElseIf mintMarketId = Constants.General.MKT_REPO_VALUE Then
                    AddContracts(mintExchangeId, mintMarketId, Me.dctlExpiry.ExpiryDate, Me.ctlRepoContract_SS)
                Else
                    ' Only SLB turns the call option combo into a code. A selected item of "CALL"
                    ' gives MTF, and any other item gives STF. An empty combo text leaves
                    ' lstrCallOption empty, which is also what every other market passes.
                    If mintMarketId = Constants.General.MKT_SLB_VALUE Then
                        If Me.cboCallOption.Text <> General.EMPTY_STRING Then
                            If Me.cboCallOption.SelectedItem.ToString() = "CALL" Then
                                lstrCallOption = Constants.General.MTF
                            Else
                                lstrCallOption = Constants.General.STF
                            End If
                        End If
                    End If
                    ' SLB and every market not matched above share this call.
                    AddContracts(mintExchangeId, mintMarketId, Me.cboInstName.Text, Me.cboOptionType.Text, Me.dctlExpiry.ExpiryDate, Me.cboSymbol.Text, Me.txtCompanyName.Text, Me.cboGrpCapacityGroup.Text, Me.cboStrikePrice.Text, lstrCallOption, Nothing)
                End If

                ' Selecting the first row and making btnSelect the AcceptButton lets Enter pick
                ' that row at once; an empty result leaves both unchanged.
                If Me.lvwContracts.Items.Count > 0 Then
                    Me.lvwContracts.Items(0).Selected = True
                    MyBase.AcceptButton = Me.btnSelect
                End If
            Catch ex As Exception
                ' ex.Message is shown as it is, and the filters keep their values.
                MyMessage.Show(ex.Message, General.EMPTY_STRING, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            End Try
        End If
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Fills the search controls from the given values and, when pblnAutoRefresh is True, runs the
    ''' search at once without the combo checks that SearchContracts makes. It reads mintExchangeId
    ''' and mintMarketId, so ExchangeId and MarketId should be set before calling it.
    ''' </summary>
    Public Sub FindScrip(Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True)

        ' *****************************************************************************
        'Purpose   : Find The Scrip.
        'Parameter :
        'Returns   : None
        'Notes     :
        'Modification History :


        '*****************************************************************************
        Dim lstrExchangeName As String = mobjBusinessLogic.EMS.GetExchangeString(Me.mintExchangeId.ToString())
        ' GetExchangeString takes the id as text, while GetMarketString takes it as an integer;
        ' the ExchangeId and MarketId setters call them the same way.
        Dim lstrMarketName As String = mobjBusinessLogic.EMS.GetMarketString(mintMarketId).ToString().Trim()
        ' The combo shows the symbol trimmed and upper-cased, while the auto refresh below passes
        ' pstrSymbol exactly as received.
        Me.cboSymbol.Text = pstrSymbol.Trim().ToUpper()
        Me.cboExchange.Text = lstrExchangeName
        Me.cboMarket.Text = lstrMarketName

        ' For ZALVITRO equity or EGR, pstrSeries fills the script group combo. Other exchanges put it
        ' in the series combo.
        If Me.mintMarketId = General.MKT_EQUITY_VALUE OrElse Me.mintMarketId = General.MKT_EGR_VALUE Then
            If Me.mintExchangeId = General.EX_ZALVITRO_VALUE Then
                Me.cboScriptGroup.Text = pstrSeries
            Else
                Me.cboSeries.Text = pstrSeries
            End If
        Else
            '// populate for futures or options market
            '// 
            Me.cboInstName.Text = pstrInstrumentName

            ' For MCX, NMCE and DGCX the option type is forced empty, both in the combo and in the
            ' auto refresh call below.
            If (Me.mintExchangeId = General.EX_MCX_VALUE OrElse Me.mintExchangeId = General.EX_NMCE_VALUE) OrElse Me.mintExchangeId = General.EX_DGCX_VALUE Then
                pstrOptionType = General.EMPTY_STRING
            End If
            Me.cboOptionType.Text = pstrOptionType
            Me.dctlExpiry.ExpiryDate = pstrExpiryDate
        End If

        ' With pblnAutoRefresh False, only the controls are filled and no search runs.
        If pblnAutoRefresh Then
            If Me.mintMarketId = General.MKT_EQUITY_VALUE OrElse Me.mintMarketId = General.MKT_EGR_VALUE Then
                ' pstrSeries goes in the script group position here, with series and ISIN empty.
                ' For equity and EGR, pstrSeries therefore filters by group on every exchange,
                ' even where the combo above shows it as a series.
                AddContracts(Me.mintExchangeId, Me.mintMarketId, pstrSymbol, General.EMPTY_STRING, pstrSeries, General.EMPTY_STRING)
            Else
                ' Company name and the four arguments after it are Nothing, unlike
                ' SearchContracts, which passes the control texts and the call option code.
                AddContracts(Me.mintExchangeId, Me.mintMarketId, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSymbol, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        End If


    End Sub
    ''' <summary>
    ''' The getter returns mintExchangeId. The setter stores the id and shows its exchange name in
    ''' cboExchange.
    ''' </summary>
    Public Property ExchangeId() As Integer


        Get
            '*****************************************************************************
            'Purpose   : Function used to return exchange id.
            'Parameter :
            'Returns  : mintExchangeId as Exchange Id
            'Notes     :
            'Modification History :

            '*****************************************************************************
            Return mintExchangeId
        End Get

        Set(ByVal Value As Integer)

            '*****************************************************************************
            'Purpose   : Function used to set exchange id.
            'Parameter :
            'Returns   : None
            'Notes     :
            'Modification History :

            '*****************************************************************************
            ' this is mandatory field therefore validation is done at entry point
            ' before setting it to the property
            mintExchangeId = Value
            ' SearchContracts and SelectContracts read the exchange id back from this combo text
            ' through EMS, not from mintExchangeId.
            Me.cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId.ToString())
        End Set

    End Property

    ''' <summary>
    ''' The value lives only in cboGrpCapacityGroup.Text, with no backing field. While the combo has
    ''' no items, the setter first fills it through PopulateCapacityGroupBox, so the text is set
    ''' against a filled list.
    ''' </summary>
    Public Property CapacityGroup As String
        Get
            Return Me.cboGrpCapacityGroup.Text
        End Get
        Set(ByVal value As String)
            If Me.cboGrpCapacityGroup.Items.Count = 0 Then
                PopulateCapacityGroupBox()
            End If
            Me.cboGrpCapacityGroup.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as ExchangeId: the getter returns mintMarketId, and the setter stores it and
    ''' shows the market name in cboMarket.
    ''' </summary>
    Public Property MarketId() As Integer
        Get
            '*****************************************************************************
            'Purpose   : Function used to return market id.
            'Parameter :
            'Returns   : mintMarketId As Integer
            'Notes     :
            'Modification History :
            '*****************************************************************************
            Return mintMarketId
            ' returns the underlying variable of the property.

        End Get

        Set(ByVal Value As Integer)

            '*****************************************************************************
            'Purpose   : Function used to set market id.
            'Parameter :
            'Returns   : None
            'Notes     :
            'Modification History :
            '*****************************************************************************
            mintMarketId = Value
            ' As with ExchangeId, the searches read the market back from this text rather than
            ' from mintMarketId.
            Me.cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(mintMarketId)
        End Set
    End Property

    ''' <summary>
    ''' Only stores the array in mstrLongExpiryDates; unlike ExpiryDates, nothing is passed to
    ''' dctlExpiry.
    ''' </summary>
    Public WriteOnly Property LongExpiryDates() As String()
        Set(ByVal Value As String())
            mstrLongExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the array and passes the same array to dctlExpiry.ExpiryDates.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()
        Set(ByVal Value As String())
            mstrExpiryDates = Value
            Me.dctlExpiry.ExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes the value straight to lvwContracts.MultiSelect, which decides whether SelectContracts
    ''' can collect more than one row.
    ''' </summary>
    Public WriteOnly Property MultiSelect() As Boolean

        Set(ByVal Value As Boolean)
            Me.lvwContracts.MultiSelect = Value
        End Set

    End Property

    ''' <summary>
    ''' Shadows hides the base member rather than overriding it; both accessors go straight to
    ''' MyBase.MdiParent.
    ''' </summary>
    Public Shadows Property MdiParent() As System.Windows.Forms.Form
        Get
            Return MyBase.MdiParent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            MyBase.MdiParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds any object in mCallBack; it is only stored and returned here.
    ''' </summary>
    Public Property Caller() As Object

        Get
            Return mCallBack
        End Get
        Set(ByVal Value As Object)
            mCallBack = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the flag and shows or hides ctlRepoContract_SS to match; the getter returns
    ''' the flag, not the control's Visible value.
    ''' </summary>
    Public Property ShowctlRepocontract() As Boolean

        Get
            Return mblnShowctlRepocontract
        End Get
        Set(value As Boolean)
            mblnShowctlRepocontract = value
            Me.ctlRepoContract_SS.Visible = mblnShowctlRepocontract
        End Set
    End Property

    ''' <summary>
    ''' Resets the cursor to the default before the base Close. Because this Shadows rather than
    ''' overrides, a call through a base-class reference skips the reset.
    ''' </summary>
    Public Shadows Sub Close()

        '*****************************************************************************
        'Purpose   : Function used to close this form.
        'Parameter :
        'Returns   : None
        'Notes     :
        'Modification History :


        '*****************************************************************************
        Me.Cursor = System.Windows.Forms.Cursors.Default

        MyBase.Close()

    End Sub

    ''' <summary>
    ''' Shadows wrapper that only calls the base Show.
    ''' </summary>
    Public Shadows Sub Show()
        '*****************************************************************************
        'Purpose   : Function used to show this form.
        'Parameter :
        'Returns   : None
        'Notes     :
        'Modification History :


        '*****************************************************************************
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Shadows wrapper that returns the base Focus result.
    ''' </summary>
    Public Shadows Function Focus() As Boolean
        '*****************************************************************************
        'Purpose   : Function used to focus this form.
        'Parameter :
        'Returns   : Boolean
        'Notes     :
        'Modification History :


        '*****************************************************************************
        Return MyBase.Focus()

    End Function

    ''' <summary>
    ''' Resets the search filters and empties the grid. cboExchange is cleared only while it is
    ''' enabled, so an exchange fixed by disabling the combo survives the reset.
    ''' </summary>
    Public Shadows Sub Clear()
        ' Setting SelectedIndex to -1 and then Text to empty clears both the selection and any
        ' typed text in the combo.
        Me.cboInstName.SelectedIndex = -1
        Me.cboInstName.Text = General.EMPTY_STRING
        If Me.cboExchange.Enabled Then
            Me.cboExchange.SelectedIndex = -1
            Me.cboExchange.Text = General.EMPTY_STRING
        End If
        Me.cboISIN.Text = General.EMPTY_STRING
        Me.cboOptionType.SelectedIndex = -1
        Me.cboOptionType.Text = General.EMPTY_STRING
        Me.cboSymbol.Text = General.EMPTY_STRING
        Me.dctlExpiry.ExpiryDate = General.EMPTY_STRING
        Me.dctlExpiry.Text = General.EMPTY_STRING
        Me.lvwContracts.Items.Clear()
        Me.lvwContracts.ClearObjects()
        Me.txtCompanyName.Text = General.EMPTY_STRING

        Me.cboGrpCapacityGroup.SelectedIndex = -1

        Me.cboScriptGroup.SelectedIndex = -1
        ' The repo contract control's six fields are blanked one by one, so a later repo search
        ' starts from empty values.
        Me.ctlRepoContract_SS.RepoTenure = General.EMPTY_STRING
        Me.ctlRepoContract_SS.RepoType = General.EMPTY_STRING
        Me.ctlRepoContract_SS.SecurityType = General.EMPTY_STRING
        Me.ctlRepoContract_SS.MaturityDate = General.EMPTY_STRING
        Me.ctlRepoContract_SS.Symbol = General.EMPTY_STRING
        Me.ctlRepoContract_SS.SettlementType = General.EMPTY_STRING

    End Sub
#End Region
#Region "Public Properties"
    ''' <summary>
    ''' Reads and writes m_script_set_id; the getter and setter add no logic of their own.
    ''' </summary>
    Public Property ReceiveFunctionName() As String
        '*****************************************************************************
        'Purpose   : Function used to Set Container form name 
        'Parameter :
        'Returns  : Function name DataType String
        'Notes     :
        'Modification History : 13-mar-2011
        '*****************************************************************************
        Get
            Return m_script_set_id
        End Get
        Set(ByVal Value As String)
            m_script_set_id = Value
        End Set
    End Property
#End Region


End Class

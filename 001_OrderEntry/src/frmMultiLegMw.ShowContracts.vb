' Opens the per-exchange contract picker windows for the multi-leg market watch and rebuilds
' column and formula record text from parsed records. Every Show method uses one shared slot,
' cmpSplash.frmContract: a live window of the matching kind is refilled and brought forward;
' otherwise it is closed and a new one is created, parented, shown and filled.
' KeepVisibleColumnOnly and KeppVisibleColumnOnly1 turn the column records in mrecHelper into
' MWColumn objects and add them to the lists and hashtables below. getFormulaData and footers use
' GetRecordIndex to reorder name records, and return FormulaText when any step fails.
Imports GUI
Imports Utilities
Imports Infrastructure
Imports Infrastructure.Interface
Imports System.Runtime.InteropServices
Imports RecordSplitter.FieldDelimiters.Pipe
Imports System.Drawing
Imports GUI.FastColor
Imports System.Text
Imports Constants
Imports MultiLegMW
Imports Search

Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

#Region "Private Functions"

    ''' <summary>
    ''' Parsed records read by the column builders: field 2 of record 2 holds the count of column
    ''' records, which start at record 3.
    ''' </summary>
    Private mrecHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Set True by the blink-timer-enable handler below; no code in this file clears it.
    ''' </summary>
    Private mblnBlink As Boolean

    ''' <summary>
    ''' MWColumn objects in the order their records are first seen; a column is added only if
    ''' Contains does not already find an equal one.
    ''' </summary>
    Private mColumnList As ArrayList
    ''' <summary>
    ''' Columns keyed by Name whose FormulaText is set and differs from the form's FormulaText; keys
    ''' are checked before Add because Hashtable.Add throws on a duplicate key.
    ''' </summary>
    Private mHashFormula As Hashtable
    ''' <summary>
    ''' Formula columns packed from index 0 in record order; it must be allocated large enough
    ''' before the column builders run, or the store throws and the rest of the records are skipped.
    ''' </summary>
    Private mMWColumns() As MWColumn
    ''' <summary>
    ''' Column entries whose text before the first "^" is used as the column name by
    ''' KeppVisibleColumnOnly1.
    ''' </summary>
    Private mColumns() As String


#End Region

#Region "Show Form"

#Region " NSE - Efforts... "

    ''' <summary>
    ''' Shows the picker for frmContractZALVITROComm. A live form in the slot is reused only when
    ''' its Name is exactly "frmContractZALVITROComm". Any other form in the slot is closed and then
    ''' replaced, so this picker never sits beside a second one opened through these methods.
    ''' </summary>
    Public Sub ShowBSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                                 ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "frmContractZALVITROComm" Then
                ' On reuse the new contract details go to the window before Show and Activate
                ' bring it forward.
                CType(cmpSplash.frmContract, frmContractZALVITROComm).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                ' Leaving here keeps a second window from being created.
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If
        End If
        cmpSplash.frmContract = New frmContractZALVITROComm

        ' The picker shares this form's MDI parent only when bblnIsMDIChildCheck is True and
        ' SetMultiFrmOnwer is Nothing; in every other case it is parented to
        ' cmpSplash.mdiSnapQuote.
        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        ' A failure to show the new window is swallowed, so ShowContracts below still runs on it;
        ' on this path ShowContracts comes after Show, the reverse of the reuse path.
        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractZALVITROComm).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same reuse, replace and parent flow as the method above, for frmContract. The reuse test is
    ''' a plain string comparison against Form.Name, so the literal must match the Name the form
    ''' carries at run time.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "frmContract" Then
                CType(cmpSplash.frmContract, frmContract).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If
        End If
        ' A new instance goes into the shared slot, so any later Show method first checks this
        ' form's Name.
        cmpSplash.frmContract = New frmContract

        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContract).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same flow for the NSE derivative spread picker, reused only when the slot's Name is
    ''' "frmNSEDerSpdContract".
    ''' </summary>
    Public Sub ShowNSEDerSpdContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "frmNSEDerSpdContract" Then
                CType(cmpSplash.frmContract, frmNSEDerSpdContract).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If
        End If
        cmpSplash.frmContract = New frmNSEDerSpdContract

        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmNSEDerSpdContract).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Shows the shared currency picker set to the USE exchange.
    ''' </summary>
    Public Sub ShowUSECurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                                        ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, _
                                        ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            ' USE and ZALVITRO currency share frmContractZALVITROCurrency. Exchange is set on every call so
            ' that a reused window switches exchange, and ShowContracts gets -1 here against 0 for
            ' ZALVITRO.
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "FrmContractZALVITROCurrency" Then
                CType(cmpSplash.frmContract, frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken, -1)
                ' On reuse Exchange is set after ShowContracts has run with -1.
                CType(cmpSplash.frmContract, frmContractZALVITROCurrency).Exchange = General.EX_USE
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If
        End If
        ' A new currency picker replaces whatever form occupied the slot.
        cmpSplash.frmContract = New frmContractZALVITROCurrency

        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If

        Try
            ' On a new window Exchange is set before Show and before ShowContracts; if the
            ' assignment throws, Show is skipped but ShowContracts still runs.
            CType(cmpSplash.frmContract, frmContractZALVITROCurrency).Exchange = General.EX_USE
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken, -1)

    End Sub

    ''' <summary>
    ''' Same flow for the NSE currency spread picker, reused only when the slot's Name is
    ''' "FrmNSECurrSpdContract".
    ''' </summary>
    Public Sub ShowNSECurrSpdContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "FrmNSECurrSpdContract" Then
                CType(cmpSplash.frmContract, frmNSECurrSpdContract).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If
        End If
        cmpSplash.frmContract = New frmNSECurrSpdContract

        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmNSECurrSpdContract).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same flow for frmContractNMCE, reused only when the slot's Name is "FrmContractNMCE".
    ''' </summary>
    Public Sub ShowNMCEContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "FrmContractNMCE" Then
                CType(cmpSplash.frmContract, frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If
        End If
        cmpSplash.frmContract = New frmContractNMCE

        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same flow for frmContractZALVITRO, reused only when the slot's Name is
    ''' "frmContractZALVITRO".
    ''' </summary>
    Public Sub ShowZALVITROContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "frmContractZALVITRO" Then
                CType(cmpSplash.frmContract, frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If

        End If

        cmpSplash.frmContract = New frmContractZALVITRO
        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)


    End Sub

    ''' <summary>
    ''' Same flow for the repo picker frmContractZALVITRORepo, reused only when the slot's Name
    ''' matches that string.
    ''' </summary>
    Public Sub ShowBSEREPOContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "frmContractZALVITRORepo" Then
                CType(cmpSplash.frmContract, frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If

        End If

        cmpSplash.frmContract = New frmContractZALVITRORepo
        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken)


    End Sub

    ''' <summary>
    ''' Same flow for frmContractNseCurrency, reused only when the slot's Name is
    ''' "frmContractNseCurrency".
    ''' </summary>
    Public Sub ShowNseCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                            ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, _
                            ByVal plngToken As Long)
        If cmpSplash.frmContract IsNot Nothing Then
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "frmContractNseCurrency" Then
                CType(cmpSplash.frmContract, frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                    pstrExpiryDate, pstrOptionType, plngToken)
                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If

        End If

        cmpSplash.frmContract = New frmContractNseCurrency
        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If


        Try
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                pstrExpiryDate, pstrOptionType, plngToken)

    End Sub
    ''' <summary>
    ''' Shows the shared currency picker set to the ZALVITRO exchange.
    ''' </summary>
    Public Sub ShowZALVITROCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                            ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, _
                            ByVal plngToken As Long)
        If cmpSplash.frmContract IsNot Nothing Then
            ' Same shared form as the USE picker; here Exchange is ZALVITRO and the last argument is 0.
            If cmpSplash.frmContract.IsDisposed = False AndAlso cmpSplash.frmContract.Name = "FrmContractZALVITROCurrency" Then
                CType(cmpSplash.frmContract, frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                                                                   pstrExpiryDate, pstrOptionType, plngToken, 0)
                ' On reuse Exchange changes to ZALVITRO after ShowContracts, so a window last used
                ' for USE switches here.
                CType(cmpSplash.frmContract, frmContractZALVITROCurrency).Exchange = General.EX_ZALVITRO

                cmpSplash.frmContract.Show()
                cmpSplash.frmContract.Activate()
                Exit Sub
            Else
                cmpSplash.frmContract.Close()
            End If

        End If

        cmpSplash.frmContract = New frmContractZALVITROCurrency

        If (cmpSplash.bblnIsMDIChildCheck) AndAlso SetMultiFrmOnwer Is Nothing Then
            cmpSplash.frmContract.MdiParent = Me.MdiParent
        Else
            cmpSplash.frmContract.MdiParent = cmpSplash.mdiSnapQuote
        End If

        Try
            ' As in the USE path, a new window gets its Exchange before Show and before
            ' ShowContracts.
            CType(cmpSplash.frmContract, frmContractZALVITROCurrency).Exchange = General.EX_ZALVITRO
            cmpSplash.frmContract.Show()
        Catch ex As Exception
        End Try
        CType(cmpSplash.frmContract, frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                                                               pstrExpiryDate, pstrOptionType, plngToken, 0)


    End Sub


#End Region

#End Region

    ''' <summary>
    ''' Sets the blink flag whenever the blink-timer-enable request arrives, with no check of sender
    ''' or arguments.
    ''' </summary>
    Private Sub frmMultiLegRGMW_BlinkTimerEnableRequest(ByVal sender As Object, ByVal e As EventArgs)
        mblnBlink = True
    End Sub


    ''' <summary>
    ''' Reads the column records of mrecHelper and registers each one. With records(2)(2) = "5",
    ''' iStartIndex is 7, so records 3 to 7 (five records) become MWColumn objects built with
    ''' mNameList. Any exception, such as a non-numeric count, too few records or a full mMWColumns,
    ''' is logged and ends the loop; columns added before the failure stay registered.
    ''' </summary>
    Private Sub KeepVisibleColumnOnly()
        Try
            Dim intColCount As Integer = 0
            ' The +2 turns the count into the last record index, because column records begin at
            ' index 3.
            Dim iStartIndex As Integer = Convert.ToInt32(mrecHelper.records(2)(2)) + 2
            For ctr As Integer = 3 To iStartIndex
                Dim mwcolumn As New MWColumn(mrecHelper.records(ctr), mNameList)
                If (Not mColumnList.Contains(mwcolumn)) Then mColumnList.Add(mwcolumn)
                ' Each name keeps the first MWColumn seen for it; later records with the same Name
                ' do not replace it.
                If (Not mHashColumns.ContainsKey(mwcolumn.Name)) Then mHashColumns.Add(mwcolumn.Name, mwcolumn)
                ' intColCount advances only when a new formula column is stored, so mMWColumns
                ' fills slots 0, 1, 2 in record order with no gaps; a repeated name never takes a
                ' second slot.
                If (mwcolumn.FormulaText IsNot Nothing) AndAlso (mwcolumn.FormulaText <> FormulaText) AndAlso (Not mHashFormula.ContainsKey(mwcolumn.Name)) Then
                    mHashFormula.Add(mwcolumn.Name, mwcolumn)
                    mMWColumns(intColCount) = mwcolumn
                    intColCount += 1
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("*****Error in (frmMultiLegMW) of KeepVisibleColumnOnly: " & ex.StackTrace & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same registration as KeepVisibleColumnOnly, but each MWColumn gets a name list built from
    ''' mColumns instead of mNameList.
    ''' </summary>
    Private Sub KeppVisibleColumnOnly1()
        Try
            Dim intColCount As Integer = 0
            Dim arrLst As New ArrayList
            For ctr As Integer = 0 To mColumns.Length - 1
                ' Takes the text before the first "^": "LTP^x" gives "LTP", and an entry with no
                ' "^" is used whole; a Nothing entry throws and is logged.
                arrLst.Add(mColumns(ctr).Split(CChar("^"))(0))
            Next
            ' Same index range as the other builder: records 3 through records(2)(2)+2.
            Dim iStartIndex As Integer = Convert.ToInt32(mrecHelper.records(2)(2)) + 2
            For ctr As Integer = 3 To iStartIndex
                Dim mwcolumn As New MWColumn(mrecHelper.records(ctr), arrLst)
                If (Not mColumnList.Contains(mwcolumn)) Then mColumnList.Add(mwcolumn)
                If (Not mHashColumns.ContainsKey(mwcolumn.Name)) Then mHashColumns.Add(mwcolumn.Name, mwcolumn)
                If (mwcolumn.FormulaText IsNot Nothing) AndAlso (mwcolumn.FormulaText <> FormulaText) AndAlso (Not mHashFormula.ContainsKey(mwcolumn.Name)) Then
                    mHashFormula.Add(mwcolumn.Name, mwcolumn)
                    mMWColumns(intColCount) = mwcolumn
                    intColCount += 1
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("*****Error in (frmMultiLegMW) of KeepVisibleColumnOnly: " & ex.StackTrace & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the name record for NameValue. Name records start at records(2)(2)+4, and their count
    ''' is field 2 of the record just before them. Example: records(2)(2) = 5 puts the count in
    ''' record 8; if it reads 3, records 9 to 11 are scanned. It returns the first record whose
    ''' field 4 equals NameValue, or whose field 6 equals it when NameValue is not "1002".
    ''' </summary>
    Private Function GetRecordIndex(ByVal prhpParser As RecordSplitter.RecordHelper, ByVal NameValue As String) As Integer
        Dim intStart1 As Integer = Convert.ToInt32(prhpParser.getField(2, 2)) + 4
        Dim intEnd1 As Integer = Convert.ToInt32(prhpParser.getField(2, 2)) + 3 + Convert.ToInt32(prhpParser.getField(Convert.ToInt32(prhpParser.getField(2, 2)) + 3, 2))
        ' When no record matches, an exception is thrown, so callers fall back to FormulaText
        ' instead of copying a record that is not a name record.
        For LoopIndex As Integer = intStart1 To intEnd1
            If prhpParser.records(LoopIndex)(4) = NameValue Or (prhpParser.records(LoopIndex)(6) = NameValue AndAlso NameValue <> "1002") Then
                Return LoopIndex

            End If
        Next
        Throw New InvalidOperationException("No name record found for " & NameValue)
    End Function
    ''' <summary>
    ''' Rebuilds the record text so the name records follow the order of the trailing records.
    ''' Example: records(2)(2) = 5 and a count of 3 give intStart1 = 9 and intEnd1 = 13. Records 0
    ''' to 8 are copied, then one name record per trailing record from 13 onward, then record 12,
    ''' then the trailing records again. The original name records 9 to 11 appear only where a
    ''' trailing record refers to them.
    ''' </summary>
    Private Function getFormulaData(ByVal prhpParser As RecordSplitter.RecordHelper) As String
        Dim decFormulaString As String
        Try
            Dim intStart1 As Integer = Convert.ToInt32(prhpParser.getField(2, 2)) + 4
            ' intEnd1 sits two past the last name record: one for record intEnd1-1, copied on its
            ' own later, and one because the name records begin right after the count record.
            Dim intEnd1 As Integer = Convert.ToInt32(prhpParser.getField(Convert.ToInt32(prhpParser.getField(2, 2)) + 3, 2)) + intStart1 + 1
            ' One slot per trailing record; with no trailing records the array is empty and only
            ' the copied sections are joined.
            Dim lstStrings(prhpParser.records.Length - intEnd1 - 1) As String
            Dim lstIndex As Integer = 0
            For LoopIndex As Integer = intEnd1 To prhpParser.records.Length - 1
                Dim strFieldName As String = prhpParser.records(LoopIndex)(3)
                ' Field 3 of each trailing record names the record to pull; a name with no match
                ' throws and sends the whole method to the fallback.
                Dim RecordInd As Integer = GetRecordIndex(prhpParser, prhpParser.records(LoopIndex)(3))
                ' lRecords holds the unsplit text of each record, so the selected records are
                ' copied unchanged.
                lstStrings(lstIndex) = prhpParser.lRecords(RecordInd)
                lstIndex += 1
            Next
            Dim builder As New System.Text.StringBuilder
            ' Copy Initial Lines
            For LoopIndex As Integer = 0 To intStart1 - 1
                builder.Append(prhpParser.lRecords(LoopIndex))
                builder.Append(RecordSplitter.RecordDelimiter)
            Next
            ' Copy Name Lines
            For Each strRecord As String In lstStrings
                builder.Append(strRecord)
                builder.Append(RecordSplitter.RecordDelimiter)
            Next
            ' Copy Last Line
            builder.Append(prhpParser.lRecords(intEnd1 - 1))
            builder.Append(RecordSplitter.RecordDelimiter)
            ' Copy Rest Others Lines
            For LoopIndex As Integer = intEnd1 To prhpParser.records.Length - 1
                builder.Append(prhpParser.lRecords(LoopIndex))
                builder.Append(RecordSplitter.RecordDelimiter)
            Next
            ' Removes the last character, which is the trailing delimiter when RecordDelimiter is
            ' a single character.
            builder.Remove(builder.Length - 1, 1)
            decFormulaString = builder.ToString
        Catch exec As Exception
            Logger.WriteLog("Error in getFormulaData AF14 : " & exec.Message)
            ' The jump skips the normal Return, so any failure yields FormulaText unchanged
            ' instead of partly rebuilt text.
            GoTo ErrorHandler
        End Try
        Return decFormulaString
ErrorHandler:
        decFormulaString = FormulaText
        Return decFormulaString
    End Function

    ''' <summary>
    ''' Same rebuild as getFormulaData, but each trailing record refers to records(1)(16) names
    ''' instead of one. Example: records(1)(16) = "2" with two trailing records gives four name
    ''' slots, filled in order with fields 3 and 9 of the first trailing record, then fields 3 and 9
    ''' of the second.
    ''' </summary>
    Private Function footers(ByVal prhpParser As RecordSplitter.RecordHelper) As String
        Dim decFormulaString As String
        Try
            Dim intStart1 As Integer = Convert.ToInt32(prhpParser.getField(2, 2)) + 4
            Dim intEnd1 As Integer = Convert.ToInt32(prhpParser.getField(Convert.ToInt32(prhpParser.getField(2, 2)) + 3, 2)) + intStart1 + 1
            ' Slots = trailing records × names per record; a non-numeric records(1)(16) throws and
            ' returns FormulaText.
            Dim lstStrings(((prhpParser.records.Length - intEnd1) * CInt(prhpParser.records(1)(16))) - 1) As String
            Dim lstIndex As Integer = 0
            For LoopIndex As Integer = intEnd1 To prhpParser.records.Length - 1
                For nameIndex As Integer = 0 To CInt(prhpParser.records(1)(16)) - 1
                    ' Name references sit six fields apart, at fields 3, 9, 15 and so on.
                    Dim strFieldName As String = prhpParser.records(LoopIndex)(nameIndex * 6 + 3)
                    Dim RecordInd As Integer = GetRecordIndex(prhpParser, prhpParser.records(LoopIndex)(nameIndex * 6 + 3))
                    lstStrings(lstIndex) = prhpParser.lRecords(RecordInd)
                    lstIndex += 1
                Next
            Next
            Dim builder As New System.Text.StringBuilder
            ' Copy Initial Lines
            For LoopIndex As Integer = 0 To intStart1 - 1
                builder.Append(prhpParser.lRecords(LoopIndex))
                builder.Append(RecordSplitter.RecordDelimiter)
            Next
            ' Copy Name Lines
            For Each strRecord As String In lstStrings
                builder.Append(strRecord)
                builder.Append(RecordSplitter.RecordDelimiter)
            Next
            ' Copy Last Line
            builder.Append(prhpParser.lRecords(intEnd1 - 1))
            builder.Append(RecordSplitter.RecordDelimiter)
            ' Copy Rest Others Lines
            For LoopIndex As Integer = intEnd1 To prhpParser.records.Length - 1
                builder.Append(prhpParser.lRecords(LoopIndex))
                builder.Append(RecordSplitter.RecordDelimiter)
            Next
            builder.Remove(builder.Length - 1, 1)
            decFormulaString = builder.ToString
        Catch exec As Exception
            Logger.WriteLog("Error in getFormulaData AF14 : " & exec.Message)
            GoTo ErrorHandler
        End Try
        ' Reached only when the Try finished, so decFormulaString is set here.
        Return decFormulaString
ErrorHandler:
        decFormulaString = FormulaText
        Return decFormulaString
    End Function

    ''' <summary>
    ''' Loads USE currency-market contracts for the expiry in mstrExpiryDateSpot, passing 10000000
    ''' as the last argument, and adds them as searched scrips to this form.
    ''' </summary>
    Private Sub frmMultiLegRGMW_PivotTokenRequest(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' The exchange id comes from mobjUcConfigDetails and is converted to Integer along
            ' with the currency market value before the lookup.
            Dim objCollExch As Utilities.ScriptCollection = frmSnapQuote.ScriptDetails.GetContracts(CInt(mobjUcConfigDetails.GetExchangeId(General.EX_USE)), CInt(General.MKT_CURRENCY_VALUE), mstrExpiryDateSpot, 10000000)

            ' Nothing is added when the lookup returns Nothing or an empty collection.
            If (objCollExch IsNot Nothing AndAlso objCollExch.Count > 0) Then
                ' Called with Nothing as its first argument and False as its last, and given the
                ' whole collection at once.
                Me.AddSearchedScrips(Nothing, objCollExch, False)
                ' The collection is cleared once its scrips are added. Any exception in this
                ' handler is logged and swallowed.
                objCollExch.Clear()
                objCollExch = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("*****Error in (frmMultiLegMW) of frmMultiLegRGMW_PivotTokenRequest: " & ex.StackTrace & ex.Message)
        End Try
    End Sub
End Class

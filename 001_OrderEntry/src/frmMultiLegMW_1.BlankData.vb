' Blanks every row of the multi-leg market watch, such as when its data is reset. Each entry in
' the helper's data hash is mapped to its grid row by its key and leg count. Each column is then
' matched by its upper-cased item string to one of three blanking styles. Columns outside the
' listed groups keep their current contents. VWAP cells also have any attached chart line removed.
' The multicast flag reaches only the calls that blank with transparent colours.
Imports Utilities
Imports Constants
Imports GUI
Imports Search
Imports ContractSelector
Imports RecordSplitter
Imports System.Text
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmMultiLegMW_1

    ''' <summary>
    ''' pblnMulticastConfigured is passed as the last argument of each transparent-colour blanking
    ''' call. The default-colour blanking ignores it.
    ''' </summary>
    Public Sub UpdateMWWithBlankData(ByVal pblnMulticastConfigured As Boolean)
        ' Rows are blanked in parallel. Each iteration resolves its own row position and walks
        ' every column of that row.
        Dim lcolValues = mMarketWatchHelper.MW_Datahash.Values
        Parallel.For(0, lcolValues.Count, Sub(ln As Integer)
                                              ' Each index enumerates the values from the start
                                              ' until it reaches position ln. The total work
                                              ' therefore grows with the square of the row count.
                                              Dim lobjMwRef As MultiLegMW.MWRef = CType(lcolValues.Cast(Of Object)().ElementAt(ln), MultiLegMW.MWRef)
                                              Dim llngRowToUpdate As Long

                                              ' The key and the entry's total leg count together
                                              ' pick the grid row. Every cell update in this
                                              ' iteration uses that row.
                                              llngRowToUpdate = Me.MultiLegMW1.GetRowPositionOfKey(lobjMwRef.MWKey, lobjMwRef.TotalLegs)


                                              ' A new counter is made in each iteration, so rows
                                              ' processed in parallel never share counter state.
                                              Dim lenuCounter As New MultiLegMW.MWCellCounter
                                              lenuCounter.Reset_Counter(Me.MultiLegMW1.MW_Columns_Array.Length)

                                              ' Columns are visited in array order. lintCounter is
                                              ' used both as the counter step and as the cell's
                                              ' column index.
                                              For lintCounter As Integer = 0 To Me.MultiLegMW1.MW_Columns_Array.Length - 1
                                                  lenuCounter.Increment_Counter_Col_Wise(lintCounter)

                                                  Dim blnBlue As Boolean = pblnMulticastConfigured

                                                  ' A column whose item string matches no case below
                                                  ' is skipped and left unchanged.
                                                  Select Case Me.MultiLegMW1.MW_Columns_Array(lintCounter).ItemString.ToUpper

                                                      ' Quantity, volume and average-price cells are
                                                      ' blanked with transparent colours and the multicast
                                                      ' flag.
                                                      Case DEFAULT_MARKETWATCH_COLUMNS.qty,
                                                           DEFAULT_MARKETWATCH_COLUMNS.buyqty,
                                                           DEFAULT_MARKETWATCH_COLUMNS.sellqty,
                                                           DEFAULT_MARKETWATCH_COLUMNS.volume,
                                                           DEFAULT_MARKETWATCH_COLUMNS.avgprice,
                                                           DEFAULT_MARKETWATCH_COLUMNS.aresellqty,
                                                           DEFAULT_MARKETWATCH_COLUMNS.areqty
                                                          Me.MultiLegMW1.UpdateCellWithBlankValue(CONST_BLANK, llngRowToUpdate, lintCounter, Color.Transparent, Drawing.Color.Transparent, blnBlue)

                                                      ' Value, total and depth-level quantities are
                                                      ' blanked with the control's default colours.
                                                      Case DEFAULT_MARKETWATCH_COLUMNS.tvalue,
                                                           DEFAULT_MARKETWATCH_COLUMNS.wap,
                                                           DEFAULT_MARKETWATCH_COLUMNS.totbuyqty,
                                                           DEFAULT_MARKETWATCH_COLUMNS.totsellqty,
                                                           DEFAULT_MARKETWATCH_COLUMNS.bqty2,
                                                           DEFAULT_MARKETWATCH_COLUMNS.sqty2,
                                                           DEFAULT_MARKETWATCH_COLUMNS.bqty3,
                                                           DEFAULT_MARKETWATCH_COLUMNS.sqty3,
                                                           DEFAULT_MARKETWATCH_COLUMNS.bqty4,
                                                           DEFAULT_MARKETWATCH_COLUMNS.sqty4,
                                                           DEFAULT_MARKETWATCH_COLUMNS.bqty5,
                                                           DEFAULT_MARKETWATCH_COLUMNS.sqty5
                                                          ' This overload is given no colours and no multicast
                                                          ' flag, so the control's own defaults apply.
                                                          Me.MultiLegMW1.UpdateCellWithBlankValue(CONST_BLANK, llngRowToUpdate, lintCounter)

                                                      Case DEFAULT_MARKETWATCH_COLUMNS.vwap

                                                          ' The VWAP cell is blanked in the same way as the
                                                          ' quantity cells before its chart tag is checked.
                                                          Me.MultiLegMW1.UpdateCellWithBlankValue(CONST_BLANK, llngRowToUpdate, lintCounter, Color.Transparent, Drawing.Color.Transparent, blnBlue)

                                                          ' A VWAP cell holding a chart tag has its line
                                                          ' removed and the tag cleared, so a later pass does
                                                          ' not remove it again.
                                                          If CType(Me.MultiLegMW1.Rows_DataList(llngRowToUpdate).MW_Cells_Array(lintCounter), ZALRORO.MarketWatchConstants.CurrentCellData).CTag IsNot Nothing Then
                                                              Dim lobjVWAPControl As GetVWAPContractChart.ucGetVWAPControl
                                                              ' The tag's Window is cast to the VWAP chart control
                                                              ' so that its line can be removed.
                                                              lobjVWAPControl = CType(Me.MultiLegMW1.Rows_DataList(llngRowToUpdate).MW_Cells_Array(lintCounter), ZALRORO.MarketWatchConstants.CurrentCellData).CTag.Window
                                                              lobjVWAPControl.RemoveVWAPLine()
                                                              ' Clearing the tag lets the next blanking pass skip
                                                              ' this cell's chart step.
                                                              CType(Me.MultiLegMW1.Rows_DataList(llngRowToUpdate).MW_Cells_Array(lintCounter), ZALRORO.MarketWatchConstants.CurrentCellData).CTag = Nothing
                                                          End If
                                                  End Select


                                              Next

                                          End Sub)
    End Sub

End Class

' Searches warehouse records by location name, symbol and deleted flag, and shows the selected
' record's fields in a disabled detail group. The Find handler sends the criteria to the server
' and parses the reply with a RecordHelper. It then fills the list from the raw reply and caches
' every returned row in a hashtable keyed by location name, hyphen, series. Selecting a list item
' rebuilds a key from two list columns and copies the cached record into the detail boxes, so a
' search must run before a selection can show anything. Clear All resets the criteria, the list
' and the detail boxes.
Imports CommonDialog
Imports System.Windows.Forms
Imports InheritedList
Imports GUI


Public Class frmWareHouseNCDEX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parsed server reply from the latest search; it is reset to Nothing at the start of each
    ''' search and on exit.
    ''' </summary>
    Private msrHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Cache of the latest search's rows, read by ShowWareHouseDetails and rebuilt on every reply
    ''' with a zero status.
    ''' </summary>
    Private htbWarehouseDetails As Hashtable

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' Five slots are declared, but only the first three criteria pairs are filled.
        Dim arrColumnNames(4) As String
        Dim arrColumnValues(4) As String
        Dim strResponse As String
        Dim iNoofRows, iIndex As Integer
        Dim strLocationName_V, strsymbol, strWareHouseLocationName As String
        Dim strDeletedFlag As String = Nothing

        Cursor.Current = Cursors.WaitCursor
        ctlInheritedList.Items.Clear()

        Try
            msrHelper = Nothing
            ctlInheritedList.Items.Clear()

            strLocationName_V = Trim(txtSearchByLocation.Text)
            strsymbol = Trim(txtSearchBySymbol.Text)


            ' The deleted-flag criterion is sent as Y only when the box is checked; otherwise it
            ' stays Nothing.
            If chkDeletedFlag.Checked Then
                strDeletedFlag = Constants.Flag.Y
            End If

            arrColumnNames(0) = Constants.WarehouseBean.f_LocationName
            arrColumnValues(0) = strLocationName_V
            arrColumnNames(1) = Constants.WarehouseBean.f_Symbol
            arrColumnValues(1) = strsymbol
            arrColumnNames(2) = Constants.WarehouseBean.f_DeleteFlag
            arrColumnValues(2) = strDeletedFlag

            strResponse = GetDataFromServer(Constants.WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, arrColumnNames, arrColumnValues, False, Nothing, False, Constants.Symbols.Empty_string)
            msrHelper = New RecordSplitter.RecordHelper(strResponse)
            ' Header row 0 carries the status code in field 0, the message in field 1 and the row
            ' count in field 2.
            iNoofRows = Convert.ToInt16(msrHelper.getField(0, 2))

            ' A nonzero status means the server rejected the request; its message is shown and no
            ' rows are cached.
            If (msrHelper.getField(0, 0) <> 0) Then

                MyMessage.Show(msrHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)

            Else
                htbWarehouseDetails = New Hashtable
                If (iNoofRows > 0) Then
                    ' The list is populated from the whole reply string, separately from the
                    ' hashtable built below.
                    ctlInheritedList.SetMessage(strResponse)

                    ' Only columns 1 and 3 are shown, each taking half the width less 2, so a
                    ' 400-pixel list gives 198 each; ShowWareHouseDetails reads these two columns
                    ' to rebuild the lookup key.
                    ctlInheritedList.Columns(0).Width = 0
                    ctlInheritedList.Columns(1).Width = (ctlInheritedList.Width / 2) - 2
                    ctlInheritedList.Columns(2).Width = 0
                    ctlInheritedList.Columns(3).Width = (ctlInheritedList.Width / 2) - 2
                    ctlInheritedList.Columns(4).Width = 0
                    ctlInheritedList.Columns(5).Width = 0

                    If (ctlInheritedList.Items.Count > 0) Then
                        btnClearAll.Enabled = True
                    End If

                    ' Data rows start at row 5, so a count of 3 reads rows 5, 6 and 7; field 4 of
                    ' each row is not read.
                    For iIndex = 5 To iNoofRows + 4
                        Dim strWarehouseID_V, strWarehouseLocationName_V, strsymbol_V, strSeries_v, strDeleteFlag_c As String
                        strWarehouseID_V = msrHelper.getField(iIndex, 0)
                        strWarehouseLocationName_V = msrHelper.getField(iIndex, 1)
                        strsymbol_V = msrHelper.getField(iIndex, 2)
                        strSeries_v = msrHelper.getField(iIndex, 3)
                        strDeleteFlag_c = msrHelper.getField(iIndex, 5)
                        strWareHouseLocationName = strWarehouseLocationName_V & Constants.Symbols.HYPHEN & strSeries_v

                        Dim objWarehouseDetails As WarehouseDetails = New WarehouseDetails(strWarehouseID_V, strWarehouseLocationName_V, strsymbol_V, strSeries_v, strDeleteFlag_c)
                        ' Hashtable.Add throws on a repeated key, which the Catch below reports as
                        ' an error dialog.
                        htbWarehouseDetails.Add(strWareHouseLocationName, objWarehouseDetails)
                    Next
                Else
                    ' EnableDisableButtons inverts Clear All rather than setting it, so the result
                    ' depends on its current state and on the further call after the Try.
                    Call EnableDisableButtons()

                    MyMessage.Show(Constants.WarehouseBean.MSG_NO_DATA_FOR_LOCATION_NAME & strLocationName_V & Constants.WarehouseBean.MSG_AND_SYMBOL & strsymbol, gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)

                End If
            End If
        Catch ex As Exception

            MyMessage.Show(ex.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)

        End Try

        ' This check sits outside the Try, so it also runs after an error.
        If ctlInheritedList.Items.Count <= 0 Then

            Call EnableDisableButtons()

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Cursor.Current = Cursors.WaitCursor
        Try

            txtSearchByLocation.Clear()
            txtSearchBySymbol.Clear()
            ctlInheritedList.Items.Clear()

            Dim ctl As Control
            Dim currtxtbox As cmpTextbox

            ' Clears every cmpTextbox in the detail group, which is where ShowWareHouseDetails
            ' writes the selected record.
            For Each ctl In grpWarehouseDetails.Controls
                If TypeOf ctl Is cmpTextbox Then
                    currtxtbox = CType(ctl, cmpTextbox)
                    currtxtbox.Clear()
                End If
            Next

            Call EnableDisableButtons()

        Catch ex As Exception

            MyMessage.Show(ex.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Drops the parsed reply before the form closes.
        msrHelper = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles Clear All instead of setting a fixed state; two calls in a row restore the previous
    ''' state.
    ''' </summary>
    Public Sub EnableDisableButtons()
        btnClearAll.Enabled = Not (btnClearAll.Enabled)
    End Sub

    Private Sub frmWarehouseNCDEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' It starts disabled until a successful search enables it.
        btnClearAll.Enabled = False
        ' CInt rounds the half-width, so a 400-pixel list gives two columns of 198.
        ctlInheritedList.Columns.Add(Constants.WarehouseBean.LOCATION_NAME, CInt(ctlInheritedList.Width / 2) - 2, HorizontalAlignment.Left)
        ctlInheritedList.Columns.Add(Constants.WarehouseBean.SYMBOL, CInt(ctlInheritedList.Width / 2) - 2, HorizontalAlignment.Center)
        ' The detail boxes are only for display, so the group starts disabled.
        grpWarehouseDetails.Enabled = False
    End Sub

    Private Sub ctlInheritedList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlInheritedList.SelectedIndexChanged
        Try

            Call ShowWareHouseDetails()

        Catch ex As Exception

            MyMessage.Show(ex.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)

        End Try
    End Sub

    Public Sub ShowWareHouseDetails()
        Dim Lstitem As ListViewItem
        Dim strLocation As String = Nothing
        Dim strSymbol, strLoctionName As String
        Dim strWarehouseLocationName As String
        Dim objworehouseDetails As WarehouseDetails

        ' If several items are selected, the key of the last one wins.
        For Each Lstitem In ctlInheritedList.SelectedItems
            strSymbol = Lstitem.SubItems(1).Text
            strLoctionName = Lstitem.SubItems(3).Text

            ' Joins the text of columns 1 and 3 with a hyphen; the lookup succeeds only when those
            ' columns hold the same values as the location name and series used as keys in
            ' btnFind_Click.
            strWarehouseLocationName = strSymbol & Constants.Symbols.HYPHEN & strLoctionName
            strLocation = strWarehouseLocationName
        Next
        If (strLocation <> Constants.Symbols.Empty_string) Then
            ' A key that is missing from the cache leaves the detail boxes unchanged.
            If htbWarehouseDetails.ContainsKey(strLocation) Then
                objworehouseDetails = htbWarehouseDetails(strLocation)
                objworehouseDetails = objworehouseDetails
                txtWarehouseID.Text = objworehouseDetails.WarehouseID
                txtLocationName.Text = objworehouseDetails.WarehouseLocationName
                txtSymbol.Text = objworehouseDetails.Symbol
                txtSeries.Text = objworehouseDetails.Series
                txtDeleteFlag.Text = objworehouseDetails.Deleteflag
            End If
        End If

    End Sub

    ''' <summary>
    ''' Holder for one warehouse row; although it inherits ListViewItem, it is only stored here as a
    ''' hashtable value and is never added to the list.
    ''' </summary>
    Public Class WarehouseDetails
        Inherits ListViewItem

        Private mstrWarehouseID As String
        Private mstrWarehouseLocationName As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrDeleteflag As String

        ''' <summary>
        ''' Values are stored as given, with no checks.
        ''' </summary>
        Public Sub New(ByVal pstrWarehouseID As String, ByVal pstrWarehouseLocationName As String, ByVal pstrsymbol As String, ByVal pstrSeries As String, ByVal pstrDeleteFlag As String)
            mstrWarehouseID = pstrWarehouseID
            mstrWarehouseLocationName = pstrWarehouseLocationName
            mstrSymbol = pstrsymbol
            mstrSeries = pstrSeries
            mstrDeleteflag = pstrDeleteFlag
        End Sub

        Public Property WarehouseID() As String
            Get
                Return mstrWarehouseID
            End Get
            Set(ByVal Value As String)
                mstrWarehouseID = Value
            End Set
        End Property
        Public Property WarehouseLocationName() As String
            Get
                Return mstrWarehouseLocationName
            End Get
            Set(ByVal Value As String)

                mstrWarehouseLocationName = Value
            End Set
        End Property
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property
        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property
        Public Property Deleteflag() As String
            Get
                Return mstrDeleteflag
            End Get
            Set(ByVal Value As String)
                mstrDeleteflag = Value
            End Set
        End Property

    End Class
End Class

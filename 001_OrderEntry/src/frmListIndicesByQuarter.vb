' Lets the user pick an exchange and one of its indices, asks the server for that index's
' quarterly listing, and shows the parsed records in the inherited list control. Changing the
' exchange rebuilds the index combo from the shared indices dictionary, keeping only entries whose
' Source matches the exchange. The query handler reads both combos, so the index combo must be
' filled before it runs. The Load handler selects an exchange and the first index before calling
' the query handler directly.
Imports CommonDialog
Imports Constants
Imports Utilities.UtilitiesHelper
Imports RecordSplitter


Public Class frmListIndicesByQuarter
    Inherits GUI.cmpForm
#Region " Class Variables "
#Region " Construction "
    ''' <summary>
    ''' Wraps an Indices object so it can sit in the index combo. Its Text, shown through
    ''' DisplayMember, is the index Label, and Indice is read back when querying.
    ''' </summary>
    Public Class IndexListItem
        Inherits ListViewItem

        Private mobjIndice As Indices

        Sub New(ByVal pobjIndice As Indices)

            mobjIndice = pobjIndice
            ' A Nothing index is still stored, but Text stays empty.
            If (Not mobjIndice Is Nothing) Then
                Text = mobjIndice.Label
            End If

        End Sub


        Public Property Indice() As Indices
            Get
                Return mobjIndice
            End Get
            Set(ByVal Value As Indices)
                mobjIndice = Value
            End Set
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Parallel name/value arrays for the server request, kept as form fields. The query fills only
    ''' slots 0 and 1 and overwrites them on every run.
    ''' </summary>
    Dim strParamName(3) As String
    Dim strParamValue(3) As String

#End Region


#Region " Form Events "


#Region " Form Load "

    Private Sub frmListIndicesByQuarter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_INDEXMOVEMENT

        gobjUtilityEMS.FillExchangeCombo(cmbExchange, False)
        ' Selecting the exchange here is what fills the index combo through
        ' cmbExchange_SelectedIndexChanged, if the selection changes. The count check below covers
        ' an empty index list.
        gobjUtilityEMS.SetExchangeId(cmbExchange, Constants.General.EX_ZALVITRO_VALUE)

        cmbIndexName.DisplayMember = "Text"

        If cmbIndexName.Items.Count > 0 Then
            cmbIndexName.SelectedIndex = 0
        End If

        'Populate data

        btnQuery_Click(Me, New System.EventArgs)
        큕.퀭.큕(Me, pnlSearch, "List Indices By Quarter", 3, ctlInheritedList, dockmanger)


    End Sub
#End Region


#Region " btnQuery_Click "

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim strResponse As String


        Try
            ' Both validation checks return before the wait cursor is set, so skipping the final
            ' cursor reset does no harm.
            If cmbExchange.SelectedIndex < 0 Then
                MyMessage.Show(MSG_SELECT_EXCHANGE, gstrMyTitle, Me.Text, CustomDialogIcons.DialogInformation)
                Return
            End If


            If cmbIndexName.SelectedIndex < 0 Then
                MyMessage.Show(MSG_SELECT_INDEX, gstrMyTitle, Me.Text, CustomDialogIcons.DialogInformation)
                Return
            End If


            Me.Cursor = Cursors.WaitCursor
            ctlInheritedList.Items.Clear()

            strParamName(0) = Constants.MarketConstants.PARAMINDICESBYQUARTEREXCHANGE
            strParamValue(0) = gobjUtilityEMS.GetExchangeId(cmbExchange)

            strParamName(1) = Constants.MarketConstants.PARAMINDICESBYQUARTERNAME
            ' SelectedItem can be cast safely because the exchange handler adds only IndexListItem
            ' objects.
            strParamValue(1) = CType(cmbIndexName.SelectedItem, IndexListItem).Indice.Name

            strResponse = GetDataFromServer(Constants.MarketConstants.URL_LIST_INDICES_BY_QUARTER, strParamName, strParamValue, False, Nothing, False, Constants.General.EMPTY)

            Dim objRecordHelper As New RecordHelper(strResponse)

            ' Field (0,0) of the reply is a status and field (0,1) holds the error text. For
            ' example, "1" shows that text as an error, while "0" hands the records to the list. A
            ' non-numeric status throws and ends up in the Catch.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default

                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.DialogError)

            Else
                ctlInheritedList.SetMessage(objRecordHelper)
            End If


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(MSG_ERROR_OCCURED & ex.Message & PROMOTE_DEVELOPER, gstrMyTitle, Me.Text, CustomDialogIcons.DialogError)
        End Try


        ' Runs after both the success path and the Catch path, so the cursor is always restored.
        Me.Cursor = Cursors.Default


    End Sub
#End Region

#Region " cmbExchange_SelectedIndexChanged "

    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged

        Dim strExchange As String = Constants.General.EMPTY

        Dim objIndice As Indices

        Dim objIndices As Collections.IDictionaryEnumerator

        ' Clearing first means indices from the previous exchange never remain. If nothing
        ' matches, the combo stays empty and a query shows MSG_SELECT_INDEX.
        cmbIndexName.Items.Clear()

        'Selection of the exchange change then fill the index box according to the exchange selected
        strExchange = gobjUtilityEMS.GetExchangeId(cmbExchange.Text)

        If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then

            objIndices = gobjUtilityScript.gobjIndicesByName.GetEnumerator

            If Not objIndices Is Nothing Then

                While objIndices.MoveNext()
                    objIndice = CType(CType(objIndices.Current, Collections.DictionaryEntry).Value, Indices)
                    If Not objIndice Is Nothing Then
                        If strExchange = objIndice.Source Then
                            cmbIndexName.Items.Add(New IndexListItem(objIndice))
                        End If
                    End If
                End While

            End If

        End If


    End Sub
#End Region

#End Region


#Region " cmdClose_Click "

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' These strings are passed to MyMessage.Show as the message text.
    ''' </summary>
    Private Const MSG_SELECT_EXCHANGE As String = "MSG_SELECT_EXCHANGE"
    Private Const MSG_SELECT_INDEX As String = "MSG_SELECT_INDEX"
    Private Const MSG_ERROR_OCCURED As String = "MSG_ERROR_OCCURED"
    Private Const PROMOTE_DEVELOPER As String = "PROMOTE_DEVELOPER"

End Class

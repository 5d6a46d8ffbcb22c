' Lists the user deposits for the account chosen in a search control, and opens an editor form to
' add or change one. On load the form fills the product combo and writes a request parameter name
' into each ParamList slot that UserDepositParam indexes. A Find click or RefreshMe checks that an
' account is selected. DisplayData then fills the matching Values slots, sends both arrays to the
' server and loads the split reply into the list. Edit and Add open frmUserDeposit, whose
' ConsurnedUser event writes a user id back into the search control, and each search shows either
' Edit or Add depending on whether a row is selected.
Imports CommonDialog

Partial Public Class frmListUserDeposit

#Region " Enums "
    ''' <summary>
    ''' Each member is a slot index shared by ParamList and Values, so a parameter name and its
    ''' value sit at the same position; Exchange through Group cover slots 0 to 4, and SIZE is 5.
    ''' </summary>
    Public Enum UserDepositParam
        Exchange = 0
        Market
        Segment
        Account
        Group
        SIZE
    End Enum
#End Region

#Region " Declarations "
#End Region

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' </remarks>

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Item texts for cboProduct; DisplayData sends the combo's selected index as the segment, so
    ''' the order of this array decides which number each item sends.
    ''' </summary>
    Dim Account() As String = {a.fn.퀈쿿(), a.fn.큣큅(), a.fn.큊(), a.fn.큣퀋(), a.fn.큣큒()}
    ''' <summary>
    ''' Both arrays have eight slots, but only slots 0 to 4 are named by UserDepositParam and
    ''' written by the load handler and DisplayData.
    ''' </summary>
    Dim ParamList(7) As String
    Dim Values(7) As String
#Region " Properties "
    ''' <summary>
    ''' Returns back office id as selected in the search control
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property BackOfficeId() As String
        Get
            ' Reads and writes the search control directly, so the value always matches what the
            ' control shows.
            Return ctlSearchControl.SelectedAccount
        End Get
        Set(ByVal Value As String)
            ctlSearchControl.SelectedAccount = Value
        End Set
    End Property
#End Region
#Region " Methods "
    'Private Methods Section
    Private Sub GetBackOfficeId()


        Dim BackOfficeId As String = ctlSearchControl.SelectedAccount

        ' Trimming makes an account of only spaces count as missing, so no request is sent for it.
        If BackOfficeId.Trim.Length > 0 Then
            DisplayData()
        Else
            MyMessage.Show(a.fn.큵퀙(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)

        End If

    End Sub
    ''' <summary>
    ''' it returns the where clause to search in local data base
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overridable Function GetWhereClauseForZALRORO() As String
        Dim sb As New System.Text.StringBuilder
        Try

            'exchange 
            If ctlSearchControl.SelectedExchangeId <> a.fn.퀈() And ctlSearchControl.SelectedExchangeId <> a.fn.퀒() Then
                If sb.Length > 0 Then sb.Append(a.fn.퀫클())
                sb.Append(Constants.UserDepositBean.f_Exchange)
                sb.Append(a.fn.큵큙())
                sb.Append(ctlSearchControl.SelectedExchangeId)
            End If

            'segment
            If ctlSearchControl.SelectedSegmentId <> a.fn.퀈() And ctlSearchControl.SelectedSegmentId <> a.fn.퀒() Then
                If sb.Length > 0 Then sb.Append(a.fn.퀫클())
                sb.Append(Constants.UserDepositBean.f_Segment)
                sb.Append(a.fn.큵큙())
                sb.Append(ctlSearchControl.SelectedSegmentId)
            End If
            'Market
            If ctlSearchControl.SelectedMarketId <> a.fn.퀈() And ctlSearchControl.SelectedMarketId <> a.fn.퀒() Then
                If sb.Length > 0 Then sb.Append(a.fn.퀫클())
                sb.Append(Constants.UserDepositBean.f_Market)
                sb.Append(a.fn.큵큙())
                sb.Append(ctlSearchControl.SelectedMarketId)
            End If

            'Account
            If ctlSearchControl.SelectedAccount <> a.fn.퀈() Then
                If sb.Length > 0 Then sb.Append(a.fn.퀫클())
                sb.Append(Constants.UserDepositBean.f_UsBackOfficeId)
                sb.Append(a.fn.큵큙())
                ' Only the account value is enclosed by the same delimiter string on both sides;
                ' the numeric ids are appended bare.
                sb.Append(a.fn.큵큡())
                sb.Append(ctlSearchControl.SelectedAccount)
                sb.Append(a.fn.큵큡())
            End If

            Return sb.ToString
        Catch error_Renamed As Exception

            Return a.fn.퀈()

        End Try
    End Function
    Private Sub DisplayData()

        Dim strResponse As String = a.fn.퀈()

        Cursor = Cursors.WaitCursor

        ' Values is reset first so that a field left unset below does not carry over the previous
        ' search's value.
        setForRequest()
        ctlInheritedList.Items.Clear()
        If CDbl(ctlSearchControl.SelectedExchangeId) <> 0 Then Values(UserDepositParam.Exchange) = ctlSearchControl.SelectedExchangeId
        If CDbl(ctlSearchControl.SelectedMarketId) <> 0 Then Values(UserDepositParam.Market) = ctlSearchControl.SelectedMarketId
        ' The segment sent is the combo position, e.g. the third item sends "2"; the first item
        ' leaves the slot at its reset value.
        If cboProduct.SelectedIndex <> 0 Then Values(UserDepositParam.Segment) = CStr(cboProduct.SelectedIndex)
        Values(UserDepositParam.Account) = ctlSearchControl.SelectedAccount
        Values(UserDepositParam.Group) = ctlSearchControl.SelectedGroup

        Dim objRecordHelper As RecordSplitter.RecordHelper

        Try

            ' If the request throws, the message is shown and strResponse keeps its initial value,
            ' which is still parsed below.
            strResponse = GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, ParamList, Values, False, Nothing, False, a.fn.퀈())

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)

        End Try


        objRecordHelper = New RecordSplitter.RecordHelper(strResponse)


        Try

            ' Row 0 is a status row; if either of its first two fields equals the matching marker
            ' value, field 1 is shown as a message instead of filling the list.
            If objRecordHelper.getField(0, 0) <> a.fn.큈() AndAlso objRecordHelper.getField(0, 1) <> a.fn.큵큳() Then

                For i As Integer = Constants.General.ROW_DATA_START To objRecordHelper.records.Length - 1

                    ' Empty fields in columns 2 to 5 of each data row take the same text as the
                    ' first entry of Account.
                    If objRecordHelper.getField(i, 2) = a.fn.퀈() Then objRecordHelper.setField(i, 2, a.fn.퀈쿿())
                    If objRecordHelper.getField(i, 3) = a.fn.퀈() Then objRecordHelper.setField(i, 3, a.fn.퀈쿿())
                    If objRecordHelper.getField(i, 4) = a.fn.퀈() Then objRecordHelper.setField(i, 4, a.fn.퀈쿿())
                    If objRecordHelper.getField(i, 5) = a.fn.퀈() Then objRecordHelper.setField(i, 5, a.fn.퀈쿿())

                Next

                ctlInheritedList.Clear()
                ctlInheritedList.SetMessage(objRecordHelper)
                If ctlInheritedList.Items.Count > 0 Then
                    ' Selecting the first row makes the Edit/Add check after a search show Edit
                    ' whenever rows came back.
                    ctlInheritedList.Items(0).Selected = True

                End If
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
            Cursor = Cursors.Default
            ' Focusing the list changes what the next btnFind_Click does: it opens the selected
            ' row instead of searching again.
            ctlInheritedList.Focus()


        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

    End Sub



    Private Sub GetDataSet()
        Dim index As Integer

        For index = 0 To Account.Length - 1
            'Note: Avoid Error for dublicate values are added in combobox 
            If Not cboProduct.Items.Contains(Account(index)) Then cboProduct.Items.Add(Account(index))

        Next

        ' Starting at index 0 means no segment value is sent until the user picks another item.
        cboProduct.SelectedIndex = 0

    End Sub

    Private Sub setForRequest()

        Dim count As Integer
        For count = 0 To Values.Length - 1
            Values(count) = a.fn.퀈()
        Next

    End Sub

    Public Sub RefreshMe()
        GetBackOfficeId()

        If ctlInheritedList.SelectedItems.Count > 0 Then
            btnEdit.Visible = True
            btnAdd.Visible = False
        Else
            btnEdit.Visible = False
            btnAdd.Visible = True
        End If

    End Sub

#End Region

#Region " Events "
    ''' <summary>
    ''' The combo must be filled and ParamList named before any search, because DisplayData pairs
    ''' each ParamList slot with the Values slot at the same index.
    ''' </summary>
    Private Sub frmListUserDeposit_Load(ByVal sender As Object,
                                        ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataSet()

        ctlSearchControl.DisableFields = False
        ctlSearchControl.ShowSymbol = False
        ctlSearchControl.ShowIntraDay = False

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USERDEPOSIT

        ParamList(UserDepositParam.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        ParamList(UserDepositParam.Market) = Constants.SearchConstants.PARAMMARKET
        ParamList(UserDepositParam.Segment) = Constants.SearchConstants.PARAMSEGMENT
        ParamList(UserDepositParam.Account) = Constants.UserBean.f_BackOfficeId
        ParamList(UserDepositParam.Group) = Constants.SearchConstants.PARAMGROUP

        setupGrid(Me, pnlSearch, a.fn.큵큪(), 3, ctlInheritedList, dockmanger)
        ctlInheritedList.ForeColor = Color.Black

        If ctlInheritedList.SelectedItems.Count > 0 Then
            btnEdit.Visible = True
            btnAdd.Visible = False
        Else
            btnEdit.Visible = False
            btnAdd.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Searches unless the list has focus, e.g. right after DisplayData focused it, in which case
    ''' the selected deposit is opened instead.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles btnFind.Click
        If Not ctlInheritedList.Focused Then
            GetBackOfficeId()
        Else
            btnEdit_Click(Nothing, Nothing)
        End If

        If ctlInheritedList.SelectedItems.Count > 0 Then
            btnEdit.Visible = True
            btnAdd.Visible = False
        Else
            btnEdit.Visible = False
            btnAdd.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' This creats user deposit form and shows it to user with the selected deposit.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnEdit_Click(ByVal sender As Object,
                              ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick, btnEdit.Click

        Dim userDepositForm As New frmUserDeposit
        If ctlInheritedList.SelectedItems.Count > 0 Then
            ' The first column of the selected row must hold an integer id, or Convert.ToInt32
            ' throws.
            userDepositForm.Id = Convert.ToInt32(ctlInheritedList.SelectedItems(0).Text)
            userDepositForm.ListUserDepositForm = Me

            If gblnMDIChild Then userDepositForm.MdiParent = Me.MdiParent
            ' Lets the editor push a user id back into this form's search control.
            AddHandler userDepositForm.ConsurnedUser, AddressOf ConsurnedUserHandler
            userDepositForm.Show()
        Else
            MyMessage.Show(a.fn.큵퀽(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)

        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim userDepositForm As New frmUserDeposit
        userDepositForm.ListUserDepositForm = Me

        If gblnMDIChild Then userDepositForm.MdiParent = Me.MdiParent

        AddHandler userDepositForm.ConsurnedUser, AddressOf ConsurnedUserHandler
        ' A new deposit starts with the account currently chosen in the search control.
        userDepositForm.BackOfficeId = ctlSearchControl.SelectedAccount
        userDepositForm.Show()

    End Sub
    ''' <summary>
    ''' Only changes the selected account; the list is not reloaded until the next search.
    ''' </summary>
    Private Sub ConsurnedUserHandler(ByVal userId As String)
        'Called by frmUserDeposit
        ctlSearchControl.SelectedAccount = userId

    End Sub
#Region " WinError: Win32 Changes "
    Private Sub frmListUserDeposit_KeyDown(ByVal sender As Object,
                                           ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub
    Private Sub FitToScreenWidth() Handles ctlInheritedList.ColumnResizePositionComplete

        ' Finishing a column resize reruns the Find logic, so it either searches or opens the
        ' editor, depending on where focus is.
        btnFind_Click(Me, New EventArgs())

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Close()

    End Sub
#End Region
#End Region

End Class

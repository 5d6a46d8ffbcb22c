' Manages loading, level selection and closing of the user deposit edit form, and parses the
' server reply that fills it. Load reads application settings and fills the two linked level combo
' boxes. In edit mode it then requests the existing record from the server; in add mode it only
' presets the back-office id. ProcessForm parses the reply stream on the UI thread. It fills the
' display for single-digit levels and sets the button state from the two-digit level of the row
' whose id is m_Id. ComboBox_SelectedIndexChanged keeps both combos on the same index, and closing
' the form reshows and refreshes the parent list form.
Imports RecordSplitter
Imports Constants
Imports GUI
Imports CommonDialog
Imports General = Constants.General
Imports System.Threading
Imports System.ComponentModel
Imports Utilities
Imports System.Configuration
Imports Infrastructure
Imports System.Windows.Forms
Imports HTTPRequestHelper.HTTPHelper
Imports Constants.UserDepositBean
Imports Constants.UserBean

Partial Public Class frmUserDeposit
    Inherits cmpForm

    ''' <summary>
    ''' Record id. A value equal to General.ADD_MODE means a new deposit is being added; any other
    ''' value means edit mode, which locks the id fields and loads the record from the server.
    ''' </summary>
    Private m_Id As Long
    Private m_BackOfficeId As String
    ''' <summary>
    ''' Parent list form that is reshown and refreshed when this form closes; when it is Nothing,
    ''' closing does nothing extra.
    ''' </summary>
    Private m_Parent As frmListUserDeposit
    ''' <summary>
    ''' Primary and secondary flags decide on load whether each level combo and its label are
    ''' visible.
    ''' </summary>
    Private m_IsPrimaryActivate As Boolean
    Private m_IsSecondaryActivate As Boolean
    ''' <summary>
    ''' When the tertiary flag is False, combo changes leave the button state untouched.
    ''' </summary>
    Private m_IsTertiaryActivate As Boolean
    Private m_IsGlobalActivate As Boolean
    ''' <summary>
    ''' Set by splitting the level-digit setting on '~', so a setting of "1~2" gives two entries.
    ''' </summary>
    Private m_Levels As String()
    Private m_IsUseAPI As Boolean

    ''' <summary>
    ''' Parsed server reply, kept once ProcessForm finds no error code in the header.
    ''' </summary>
    Private m_Helper As RecordHelper
    ''' <summary>
    ''' Passed to GetDataFromServer for the reply. ProcessForm also invokes it with the same stream
    ''' when it is called from another thread.
    ''' </summary>
    Private m_Callback As HTTPRequestHelper.HTTPHelper.ResponseReturned
    ''' <summary>
    ''' Last stream given to ProcessForm, stored before any thread switch.
    ''' </summary>
    Private m_Stream As String


    Public Property Id() As Long
        Get
            Return m_Id
        End Get
        Set(ByVal value As Long)
            m_Id = value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return m_BackOfficeId
        End Get
        Set(ByVal value As String)
            m_BackOfficeId = value
        End Set
    End Property

    Private Sub initializeCallBack()
        ' Adds the two deposit-level choices, then wires special key handling across the form's
        ' controls.
        cboDepositLevel.Items.Add(a.fn.쿼큜())
        cboDepositLevel.Items.Add(a.fn.큊())

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    Public Property ListUserDepositForm() As frmListUserDeposit
        Get
            Return m_Parent
        End Get
        Set(ByVal value As frmListUserDeposit)
            m_Parent = value
        End Set
    End Property

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The sub-user back-office id is passed back only when it is non-blank, so an empty selection
    ''' keeps the list's current BackOfficeId. The list is then reshown, refreshed and kept on top.
    ''' </summary>
    Private Sub frmUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If ListUserDepositForm IsNot Nothing Then
            If txtAssignedUser.SubUserBackOfficeId.Trim.Length > 0 Then
                ListUserDepositForm.BackOfficeId = txtAssignedUser.SubUserBackOfficeId
            End If
            ListUserDepositForm.Visible = True
            ListUserDepositForm.Show()
            ListUserDepositForm.Activate()
            ListUserDepositForm.RefreshMe()
            ListUserDepositForm.TopMost = True

        End If
    End Sub


    ''' <summary>
    ''' Keeps the primary and lower combos on the same index. An index of 1 or more in the sender is
    ''' copied to the other combo; 0 or -1 resets the other to 0. The sender is told apart by
    ''' control name, so any sender not matching that name is handled as the lower combo.
    ''' </summary>
    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CType(sender, cmpCombobox).Name = a.fn.큵큖() Then
            If cboPrimaryDeposit.SelectedIndex >= 1 Then
                cboLowerDeposit.SelectedIndex = cboPrimaryDeposit.SelectedIndex
            Else
                cboLowerDeposit.SelectedIndex = 0
            End If
        Else
            If cboLowerDeposit.SelectedIndex >= 1 Then
                cboPrimaryDeposit.SelectedIndex = cboLowerDeposit.SelectedIndex
            Else
                cboPrimaryDeposit.SelectedIndex = 0
            End If

        End If

        ' Edit mode needs both levels chosen before the buttons reflect a level, while add mode
        ' needs only one; (-1, -1) is the reset state.
        If m_Id <> General.ADD_MODE Then

            If m_IsTertiaryActivate = True Then
                If cboPrimaryDeposit.SelectedIndex > 0 And cboLowerDeposit.SelectedIndex > 0 Then
                    UpdateButtonState(cboPrimaryDeposit.SelectedIndex, cboLowerDeposit.SelectedIndex)
                    ' The string overload gets the two indices joined, e.g. indices 2 and 3 give
                    ' "23", the same two-digit form ProcessForm passes.
                    UpdateButtonState(Convert.ToString(cboPrimaryDeposit.SelectedIndex) & Convert.ToString(cboLowerDeposit.SelectedIndex))
                Else
                    UpdateButtonState(-1, -1)
                End If

            End If
        Else
            If m_IsTertiaryActivate = True Then
                If cboPrimaryDeposit.SelectedIndex > 0 Or cboLowerDeposit.SelectedIndex > 0 Then
                    UpdateButtonState(cboPrimaryDeposit.SelectedIndex, cboLowerDeposit.SelectedIndex)
                Else
                    UpdateButtonState(-1, -1)
                End If

            End If

        End If
    End Sub


    Private Sub frmUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If reading settings fails, the error is logged and loading continues with the fields'
        ' current values.
        Dim asettings As New AppSettingsReader
        Dim strLevelDigit As String
        Try

            strLevelDigit = a.fn.퀈()
            m_IsGlobalActivate = CBool(asettings.GetValue(a.fn.큵큄(), GetType(Boolean)))
            strLevelDigit = CStr(asettings.GetValue(a.fn.큵큏(), GetType(String)))
            ' The level restriction applies only when the setting flag is on, a level-digit string
            ' is configured, and the user is not an administrator.
            If CBool(asettings.GetValue(a.fn.큵큚(), GetType(Boolean))) AndAlso strLevelDigit.Trim <> a.fn.퀈() AndAlso gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                m_IsUseAPI = False
                m_Levels = strLevelDigit.Split("~"c)
            End If
            If CBool(asettings.GetValue(a.fn.큵퀃(), GetType(Boolean))) Then
                lblBackofficeIdTitle.Text = a.fn.큵퀼()
            End If

        Catch ex As Exception
            Logger.WriteLog(a.fn.큆퀜() & ex.Message)
        Finally
            If asettings IsNot Nothing Then
                asettings = Nothing
            End If

        End Try

        Try
            txtAssignedUser.LoginDetails = gobjUtilityLoginDetails

            ' Both combos are disabled while being filled and re-enabled at the end of this Try
            ' block. An exception skips the re-enable.
            Call PopulateDepositLevelDetails()
            cboPrimaryDeposit.Items.Clear()
            ' Each combo gets eight entries, and index 0 is the placeholder that
            ' ComboBox_SelectedIndexChanged treats as no level. The two lists differ only at index
            ' 1.
            cboPrimaryDeposit.Items.Add(a.fn.퀈())
            cboPrimaryDeposit.Items.Add(a.fn.큵큈())
            cboPrimaryDeposit.Items.Add(a.fn.큓퀧())
            cboPrimaryDeposit.Items.Add(a.fn.큵퀑())
            cboPrimaryDeposit.Items.Add(a.fn.큆큹())
            cboPrimaryDeposit.Items.Add(a.fn.큵큑())
            cboPrimaryDeposit.Items.Add(a.fn.큠퀳())
            cboPrimaryDeposit.Items.Add(a.fn.퀈쿿())
            cboPrimaryDeposit.Enabled = False
            If m_IsPrimaryActivate = True Then
                cboPrimaryDeposit.Visible = True
                lblPrimaDepositLevel.Visible = True
            Else
                cboPrimaryDeposit.Visible = False
                lblPrimaDepositLevel.Visible = False
            End If

            cboLowerDeposit.Items.Clear()
            cboLowerDeposit.Items.Add(a.fn.퀈())
            cboLowerDeposit.Items.Add(a.fn.큵큘())
            cboLowerDeposit.Items.Add(a.fn.큓퀧())
            cboLowerDeposit.Items.Add(a.fn.큵퀑())
            cboLowerDeposit.Items.Add(a.fn.큆큹())
            cboLowerDeposit.Items.Add(a.fn.큵큑())
            cboLowerDeposit.Items.Add(a.fn.큠퀳())
            cboLowerDeposit.Items.Add(a.fn.퀈쿿())
            cboLowerDeposit.Enabled = False
            If m_IsSecondaryActivate = True Then
                cboLowerDeposit.Visible = True
                lblLowerDepositLevel.Visible = True
            Else
                cboLowerDeposit.Visible = False
                lblLowerDepositLevel.Visible = False
            End If
            ' Arrays are sized for five pairs, but only the id and back-office id are set. The
            ' back-office id comes from the parent form if present, otherwise from
            ' BackOfficeIdVal, and otherwise stays Nothing.
            If m_Id <> General.ADD_MODE Then
                Dim arrString(4) As String
                Dim arrValue(4) As String
                txtBackOfficeId.Enabled = False
                txtAssignedUser.Enabled = False

                arrString(0) = a.fn.큵큧()
                arrValue(0) = CStr(m_Id)
                If m_Parent IsNot Nothing Then
                    arrString(1) = a.fn.큆퀒()
                    arrValue(1) = m_Parent.BackOfficeId
                ElseIf BackOfficeIdVal IsNot Nothing Then
                    arrString(1) = a.fn.큆퀒()
                    arrValue(1) = BackOfficeIdVal.Trim
                End If
                ' The reply arrives through m_Callback rather than as a return value.
                GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, arrString, arrValue, False, m_Callback, False, a.fn.퀈())

            Else
                txtAssignedUser.SetTxtBackOfficeId = m_BackOfficeId

            End If
            Me.Cursor = Cursors.Default
            ' Shows the level 0,0 details before any server data arrives, then resets the buttons.
            Call PopulateDisplay(0, 0)

            cboPrimaryDeposit.Enabled = True
            cboLowerDeposit.Enabled = True
            UpdateButtonState(-1, -1)

        Catch eLoad As Exception
            ' Load errors are shown to the user; the labels and fonts below are still set.
            MyMessage.Show(eLoad.Message, gstrMyTitle, Text, CustomDialogIcons.cdiError)
        End Try
        lblDepositLimit.Text = a.fn.큆퀝()
        lblDefAutoPurchase.Text = a.fn.큆퀠()
        lblMinimumWithdrawal.Text = a.fn.큆큐()
        lblWithdrawalLimit.Text = a.fn.큆퀤()
        lblDefAutoSell.Text = a.fn.큆퀛()

        lblDepositLimitUS.Text = a.fn.큆퀝()
        lblDefAutoPurchaseUS.Text = a.fn.큆퀠()
        lblMinimumWithdrawalUS.Text = a.fn.큆큐()
        lblWithdrawalLimitUS.Text = a.fn.큆퀤()
        lblDefAutoSellUS.Text = a.fn.큆퀛()

        lblDetailTitle.Text = a.fn.큆퀗()
        lblDetailUS.Text = a.fn.큆퀗()

        SetFontAndBackground(Me, 8.25D)

    End Sub



    ''' <summary>
    ''' Receives the raw reply stream, possibly on a worker thread.
    ''' </summary>
    Private Sub ProcessForm(ByVal stream As String)
        m_Stream = stream
        Dim res As System.IAsyncResult
        If InvokeRequired Then

            ' It's on a different thread, so use Invoke.  
            res = BeginInvoke(m_Callback, New Object() {stream})
            ' Blocks the calling thread, polling every 5 ms, until the UI thread has run the
            ' callback, so the worker does not return before the form is updated.
            Do While (Not res.IsCompleted)
                System.Threading.Thread.Sleep(5)
            Loop
            EndInvoke(res)

        Else
            ' Locking on the form keeps two threads from running this parsing block at the same
            ' time.
            SyncLock Me

                Dim objHelper As RecordHelper
                Dim intLevel As Integer
                Dim intDepositLevel As Integer
                Dim intDigit As Integer
                Dim intTens As Integer
                Try
                    ' The header is parsed from the text before the last occurrence of the marker.
                    ' A positive code in field (0,0) means an error, and its message is in field
                    ' (0,1).
                    objHelper = New RecordHelper(stream.Substring(0, stream.LastIndexOf(a.fn.퀫퀕())))
                    If CInt(objHelper.getField(0, 0)) > 0 Then
                        ShowMessage(Me, objHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
                    Else
                        m_Helper = New RecordHelper(stream)

                        For intLevel = General.ROW_DATA_START To m_Helper.numberOfRecords - 1
                            ' When the level field equals the skip value, intDepositLevel keeps
                            ' the previous row's level.
                            If m_Helper.getFieldByName(intLevel, f_DepositLevel) <> a.fn.퀈() Then
                                intDepositLevel = CInt(m_Helper.getFieldByName(intLevel, f_DepositLevel))
                            End If

                            If intDepositLevel < 10 Then
                                intTens = 0
                                intDigit = intDepositLevel

                            Else
                                ' Splits the level into tens and units, e.g. 23 gives tens 2 and
                                ' digit 3, while levels below 10 get tens 0.
                                intTens = CInt(Math.Floor(CDbl(intDepositLevel / 10)))
                                intDigit = intDepositLevel Mod 10
                            End If

                            ' Single-digit levels fill the display. For a two-digit level, only
                            ' the row whose id equals m_Id sets the buttons, and the loop stops
                            ' there.
                            If intTens = 0 Then
                                Call PopulateDisplay(intTens, intDigit)
                                DisplayStatusCheckBox()
                            Else
                                If Convert.ToString(m_Id) = m_Helper.getFieldByName(intLevel, UserDepositBean.f_Id) Then

                                    intDepositLevel = CInt(m_Helper.getFieldByName(intLevel, f_DepositLevel))
                                    ' Re-splits only for levels above 10. For exactly 10, the
                                    ' split made above (tens 1, digit 0) stands.
                                    If intDepositLevel > 10 Then
                                        intTens = CInt(Math.Floor(CDbl(intDepositLevel / 10)))
                                        intDigit = intDepositLevel Mod 10
                                    End If
                                    UpdateButtonState(intTens, intDigit)
                                    ' The raw level is passed as a string, e.g. "23", the same
                                    ' shape as the joined indices in
                                    ' ComboBox_SelectedIndexChanged.
                                    UpdateButtonState(CStr(intDepositLevel))
                                    Exit For

                                End If
                            End If
                        Next
                    End If

                Catch ex As Exception
                    ' Parse errors are only logged, and the user sees no message.
                    Logger.WriteLog(a.fn.큜큚() & ex.Message)
                End Try

            End SyncLock
        End If
    End Sub
End Class

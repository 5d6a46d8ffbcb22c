Imports Constants

''' <summary>
''' The handlers the DGCX contract screen's name and the program call for, after its sibling
''' contract screens: key mapping at start, the look-ups at load, Escape closes, the details of the
''' contract the program shows by token, and the reset the main window asks for.
''' </summary>
Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm

    Private Sub InitializeForm()
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub frmContractDGCX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        m_UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
    End Sub

    Private Sub frmContractDGCX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>Shows the server's details of the contract with this token on the settings page.</summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            m_Id = plngToken
            m_RecordHelper = New RecordSplitter.RecordHelper(m_GetDataForStocks.GetDataFromServer(DGCXContractBean.SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS, _
                                                             New String() {DGCXContractBean.f_Token}, New String() {CStr(plngToken)}, False, Nothing))
            Common.LoadControlValues(tbpg_Settings.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, m_RecordHelper, Me)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmContractDGCX.ShowContracts : " & ex.Message)
        End Try
    End Sub

    Public Sub ResetSearchPanel()
        Common.ClearControls(tbpg_Settings.Controls)
    End Sub
End Class

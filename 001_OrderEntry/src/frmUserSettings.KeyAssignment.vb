' Resets the user settings form's controls to default values and keeps two view-trade check boxes
' from both being on. The reset button blanks the form's fields, then resets the event list window
' and the user settings, stores order settings under the default key for the current user and
' reports success. A group-box helper applies the same blanking, chosen by control type, to any
' box's children. Another button opens the shortcut key assignment form.
Option Strict Off
Imports GUI
Imports Constants
Imports System.Windows.Forms.RichTextBox

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Events and Enums"
    ''' <summary>
    ''' Carries no arguments, so handlers must read the current colour settings themselves.
    ''' </summary>
    Public Delegate Sub ColorSettingChangedEventHandler()
    Public Enum FontParameters
        FontFamilyName
        FontSize
        FontStyle
    End Enum

#End Region


#Region "Private Methods"
    Private Enum Enum_ColorSetResult
        DefaultSet
        CUSTOM2Set
        CUSTOM3Set
        CUSTOM4Set
    End Enum
    ''' <summary>
    ''' Only the box's direct children are visited, so controls inside a nested panel keep their
    ''' values. Combo boxes fall back to their first entry, so each must hold at least one item or
    ''' setting index 0 throws.
    ''' </summary>
    Private Sub LoadDefaultSettingKey(ByVal grBox As GroupBox)
        For Each ctrl As Control In grBox.Controls


            If TypeOf ctrl Is TextBox Then
                Dim txt As TextBox = CType(ctrl, TextBox)
                txt.Text = Nothing
            End If

            If TypeOf ctrl Is ComboBox Then
                Dim cmb As ComboBox = CType(ctrl, ComboBox)
                cmb.SelectedIndex = 0
            End If

            If TypeOf ctrl Is CheckBox Then
                Dim chk As CheckBox = CType(ctrl, CheckBox)
                chk.Checked = False
            End If

            If TypeOf ctrl Is RadioButton Then
                Dim rad As RadioButton = CType(ctrl, RadioButton)
                rad.Checked = False
            End If

            If TypeOf ctrl Is ListBox Then
                Dim lst As ListBox = CType(ctrl, ListBox)
                lst.ClearSelected()
            End If

        Next ctrl

    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs)

        Me.txtSvrApiTwotrd.Text = Nothing
        Me.txtSvrApiTwotrdOrdMsg.Text = Nothing
        Me.txtExtApplSvr.Text = Nothing
        Me.txtExtApplPort.Text = Nothing
        Me.txtExtAppPass.Text = Nothing

        Me.chkDisableViwTrd.Checked = False
        Me.chkEnableTrin.Checked = False
        Me.chkEnableSpymeter.Checked = False
        Me.txtFreeze.Text = Nothing
        Me.txtDisclose.Text = Nothing
        Me.chkSts.Checked = False
        Me.chkLot1000.Checked = False
        Me.chkChkDurAsPerSeg.Checked = False
        Me.chkFofoRestrctn.Checked = False
        Me.rdoMrktWtchMqt.Checked = False
        ' The market watch choice defaults to the user option, and the other two are cleared so
        ' that one stays selected.
        Me.rdoMrktWtchUsr.Checked = True
        Me.rdoMrktWtchPltfrm.Checked = False
        Me.txtUserDayOrdrTmOt.Text = Nothing
        Me.txtUserDayOrdrCnclTime.Text = Nothing
        Me.txtUserGTCTime.Text = Nothing
        Me.txtUserGTDTime.Text = Nothing
        Me.txtUserMktTime.Text = Nothing
        Me.chkShwODINQty.Checked = False
        Me.chkEnableSpymeter.Checked = False
        Me.cmbUseDft_PC_AutoCancelTime_AftrForcedExit.SelectedIndex = 0
        Me.rdoGTCOptnDminCnfgOutsd_Mkt_WrnngMsg.Checked = False
        Me.cmbDfltOrdrActn.SelectedIndex = 0
        Me.cmbOptnAuthnCfrm.SelectedIndex = 0
        Me.cmbExchgSegMthds.SelectedIndex = 0
        Me.cmbRmpdMnths.SelectedIndex = 0

        ' Controls are blanked first, then the stored settings are reset and saved for the current
        ' user. The success message shows only after the save call returns.
        Me.SetStatusMessage(ResourceCommon.resetting_all_def_settings)
        ResetEventListWindowSettings()
        ResetUserSettings()
        UserSettings.SetOrderSettingsForKey(DefaultOrderSettingsKey, CurrentUser.UserId, ResourceCommon.affirmative_reset_all_def_settings)
        ShowMessage(Me, ResourceCommon.success_reset_all_def_settings, gstrMyTitle, gstrMyTitle, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub btnSetKeyAssignment_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Show is modeless, so this form stays usable while key assignments are edited.
        CommonGUI.UserKeySettingsSetup.frmShrtCutKys.Show()

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub chkDisableVwTrd_CheckedChanged(sender As Object, e As EventArgs)
        ' Checking the disable option clears the present-trade option, while unchecking it leaves
        ' that option as it is.
        If chkDisableVwTrd.Checked Then
            chkUserDsbleVwTrdPrsntTrd.Checked = False
        End If
    End Sub

    Private Sub rdoBtnUserDsbleVwTrdPrsntTrd_CheckedChanged(sender As Object, e As EventArgs)
        If chkDisableVwTrd.Checked Then
            chkUserDsbleVwTrdPrsntTrd.Checked = False
        End If
    End Sub

#End Region

End Class

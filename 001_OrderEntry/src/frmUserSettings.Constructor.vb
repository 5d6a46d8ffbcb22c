' Builds the user settings form. The constructor lets the designer create the controls, runs
' InitializeSettings, then paints each of the panels pnlArea1 through pnlArea21 with the
' background color held in AppCommon.GlobalSettings. The field initializers run before that
' constructor body, so the all-value and all-string markers, the logged-in user id and the basic
' user info are captured once, when the form is created. Later changes to those sources are not
' seen by this instance. Dispose releases the designer's component container before handing off to
' the base form, and the WithEvents fields hold the form's buttons, tabs, inputs, labels and color
' dialog.
Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Constructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' InitializeSettings is called after InitializeComponent, so the controls the designer
        ' creates already exist when it runs; calling it earlier would leave those control fields
        ' Nothing.
        InitializeSettings()

        ' Add any initialization after the InitializeComponent() call.
        pnlArea1.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea2.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea3.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea4.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea5.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea6.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea7.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea8.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea9.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea10.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea11.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea12.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea13.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea14.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea15.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea16.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea17.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea18.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea19.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea20.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea21.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))
        pnlArea11.BackColor = Color.FromArgb(CByte(AppCommon.GlobalSettings.BackColorR), CByte(AppCommon.GlobalSettings.BackColorG), CByte(AppCommon.GlobalSettings.BackColorB))

    End Sub

#End Region

#Region "Fields"

    ''' <summary>
    ''' VB runs these field initializers right after the base form is constructed and before the
    ''' rest of the constructor body, so these calls happen before InitializeComponent and
    ''' InitializeSettings.
    ''' </summary>
    Private ALL_VALUE As Integer = AppCore.fn.GetAllValue()
    Private ALL_STR As String = AppCore.fn.GetAllString()
    Private m_bFirstEvent As Boolean = True
    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so its Length reads 0 until something assigns
    ''' it.
    ''' </summary>
    Private m_strConfig() As String = New String() {}

    ''' <summary>
    ''' Read from the logged-in user when the form is created, so GlobalSettings.LoggedInUser must
    ''' be set first, or this member access throws a NullReferenceException during construction.
    ''' </summary>
    Private strUserIdCustId As String = AppCommon.GlobalSettings.LoggedInUser.UserId
    Private strGetBasicUserInfo As String = AppCore.fn.GetBasicUserInfo()

#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' Managed components are released only on an explicit Dispose call; when disposing is
        ' False, nothing here touches other objects.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        ' The base form's cleanup runs whether or not disposing is True, and it comes after the
        ' component container is disposed.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses, and assigning
    ''' a new control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents butOK As GUI.cmpButton
    Friend WithEvents butCancel As GUI.cmpButton
    Friend WithEvents butApply As GUI.cmpButton
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpCombobox3 As GUI.cmpCombobox
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents CmpCheckbox2 As GUI.cmpCheckbox
    Friend WithEvents CmpCheckbox3 As GUI.cmpCheckbox
    Friend WithEvents CmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents CmpCheckbox4 As GUI.cmpCheckbox
    Friend WithEvents tabSettings As GUI.cmpTabControl
    Friend WithEvents CmpTabPage1 As GUI.cmpTabPage
    Friend WithEvents CmpTabPage2 As GUI.cmpTabPage
    Friend WithEvents CmpTabPage3 As GUI.cmpTabPage
    Friend WithEvents CmpTabPage4 As GUI.cmpTabPage
    Friend WithEvents CmpCheckbox5 As GUI.cmpCheckbox
    Friend WithEvents CmpCombobox4 As GUI.cmpCombobox
    Friend WithEvents CmpCheckbox6 As GUI.cmpCheckbox
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpCheckbox7 As GUI.cmpCheckbox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents CmpCheckbox8 As GUI.cmpCheckbox

End Class

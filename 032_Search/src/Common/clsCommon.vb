' Shared helpers for Windows Forms screens: they fill, clear and enable a form's controls, dock a
' panel in theme colours, and build a list row for contracts. Controls are matched by comparing
' their runtime type name with constant strings. The record field for a control is its name minus
' the first three characters. AddDockingContent calls ReadThemeSettings first, so the module-level
' RGB fields hold the current theme before the panel and manager are coloured. ClearAllControls
' runs ClearControls before EnableControls.
Imports Search
Namespace Global.Common
Friend Module clsCommon

    ''' <summary>
    ''' Holds the window returned by the latest AddDockingContent call; it is shared module-wide,
    ''' and each call replaces it.
    ''' </summary>
    Private m_objDockContent As Crownwood.Magic.Docking.WindowContent

    ''' <summary>
    ''' Colour components start at 0 until ReadThemeSettings fills them. AddDockingContent converts
    ''' them with CByte, so each must lie in 0 to 255 or that call fails and is only logged.
    ''' </summary>
    Public PanelStatusThemeRgb_R As Integer = 0
    Public PanelStatusThemeRgb_G As Integer = 0
    Public PanelStatusThemeRgb_B As Integer = 0
    Public DockBorderRgb_R As Integer = 0
    Public DockBorderRgb_G As Integer = 0
    Public DockBorderRgb_B As Integer = 0
    Public DockBackRgb_R As Integer = 0
    Public DockBackRgb_G As Integer = 0
    Public DockBackRgb_B As Integer = 0
    Public ThemeFontRgb_R As Integer = 0
    Public ThemeFontRgb_G As Integer = 0
    Public ThemeFontRgb_B As Integer = 0

    ''' <summary>
    ''' Walks only the top level of pobjControls, so group boxes are not entered, and combo boxes
    ''' are skipped. Each field is read from pobjDB for the given trade and option ids; a text box
    ''' named txtStrike gets the Strike field. A name shorter than three characters makes Substring
    ''' throw.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Sub LoadControlValues(ByRef pobjControls As Control.ControlCollection, ByVal pintTradeId As Integer, ByVal pintOptionId As Integer, ByVal pobjDB As RecordSplitter.RecordHelper, ByVal pobjPage As Form)
        Dim objControl As Control
        Try
            For Each objControl In pobjControls
                If (objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX) Then _
                    objControl.Text = pobjDB.getFieldByName(pintTradeId, objControl.Name.Substring(3), pintOptionId)
                If (objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER) Then SetDateTimePickerValue(objControl, pobjDB.getFieldByName(pintTradeId, objControl.Name.Substring(3), pintOptionId))
                If (objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX) Then SetCheckBoxValue(objControl, pobjDB.getFieldByName(pintTradeId, objControl.Name.Substring(3), pintOptionId))
                If objControl.GetType.ToString() = GetType(ExpiryDateControl.ExpiryDateControl).ToString() Then
                    Dim uctlExpiryDate As ExpiryDateControl.ExpiryDateControl = CType(objControl, ExpiryDateControl.ExpiryDateControl)
                    uctlExpiryDate.ExpiryDate = pobjDB.getFieldByName(pintTradeId, objControl.Name.Substring(3), pintOptionId)
                End If
            Next
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("LoadControlValues: " & ex.Message)
            ' The failure is logged and then rethrown, so the caller still sees it; controls
            ' filled before the failure keep their new values.
            Throw
        Finally
            ' Runs on success and failure alike, so the page cursor always ends at the default.
            pobjPage.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Recurses into group boxes, so nested controls are cleared too; combo boxes and
    ''' ExpiryDateControl instances keep their values.
    ''' </summary>
    Public Sub ClearControls(ByRef pobjControls As Control.ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControls
            If (objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX) Then objControl.Text = String.Empty
            If (objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER) Then
                ' A picker with a check box can show no date by being unchecked; one without it
                ' cannot be empty, so it is reset to the current date and time.
                If CType(objControl, DateTimePicker).ShowCheckBox Then
                    CType(objControl, DateTimePicker).Checked = False
                Else
                    CType(objControl, DateTimePicker).Value = Now
                End If
            End If
            If (objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX) Then CType(objControl, CheckBox).Checked = False
            If (objControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX) Then ClearControls(objControl.Controls)
        Next
    End Sub

    ''' <summary>
    ''' Acts on this level only. Disabling a group box already disables its children in Windows
    ''' Forms. Buttons, labels and other types are left alone.
    ''' </summary>
    Public Sub EnableControls(ByRef pobjControls As Control.ControlCollection, ByVal Enable As Boolean)
        Dim objControl As Control
        For Each objControl In pobjControls
            If (objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX) OrElse (objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER) OrElse (objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX) OrElse (objControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX) OrElse (objControl.GetType.ToString = GetType(ExpiryDateControl.ExpiryDateControl).ToString()) OrElse objControl.GetType.ToString() = Constants.General.TYPE_CHECK_BOX Then
                objControl.Enabled = Enable
            End If
        Next
    End Sub


    ''' <summary>Clears the controls, then enables or disables them.</summary>
    Public Sub ClearAllControls(ByRef pobjControls As Control.ControlCollection, Optional ByVal pblnEnable As Boolean = True)
        ClearControls(pobjControls)
        EnableControls(pobjControls, pblnEnable)
    End Sub
    ''' <summary>
    ''' A non-blank string that IsDate accepts is assigned through implicit string-to-Date
    ''' conversion. Nothing, blank or text like "n/a" unchecks the picker instead, which shows as no
    ''' date only when ShowCheckBox is on.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Sub SetDateTimePickerValue(ByRef pobjControl As DateTimePicker, ByVal pstrValue As String)

        If pstrValue IsNot Nothing AndAlso pstrValue.Trim <> String.Empty AndAlso IsDate((pstrValue.Trim)) Then
            pobjControl.Value = pstrValue
        Else
            pobjControl.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Only the trimmed text "1" checks the box: " 1 " checks it, while "True", "01", blank or
    ''' Nothing leave it unchecked.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Sub SetCheckBoxValue(ByRef pobjControl As CheckBox, ByVal pstrValue As String)
        If pstrValue IsNot Nothing Then
            If pstrValue.Trim() = "1" Then
                pobjControl.Checked = True
            Else
                pobjControl.Checked = False
            End If
        Else
            pobjControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' DockingManager is ByRef and typed Object, so a manager created on the first call is handed
    ''' back for reuse, and its members bind at run time. Errors are logged and swallowed, unlike in
    ''' LoadControlValues, so the caller cannot tell whether docking succeeded.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
   Public Sub AddDockingContent(ByRef pConatainForm As ContainerControl, ByRef m_pnlSearch As GUI.cmpPanel, ByVal StrContent As String, ByVal IntState As Integer, ByVal m_pnlLogPanel As Control, ByRef DockingManager As Object)
        Try
            ReadThemeSettings()
            If DockingManager Is Nothing Then DockingManager = New Crownwood.Magic.Docking.DockingManager(pConatainForm)
            If Not DockingManager Is Nothing Then
                If Not m_pnlLogPanel Is Nothing Then
                    DockingManager.InnerControl = m_pnlLogPanel
                End If

                Dim content As New Crownwood.Magic.Docking.Content(DockingManager)
                content.Control = m_pnlSearch
                content.Title = StrContent
                content.FullTitle = StrContent
                content.CloseButton = False
                content.Control.BackColor = Color.FromArgb(CByte(DockBackRgb_R), CByte(DockBackRgb_G), CByte(DockBackRgb_B))

                content.AutoHideSize = New System.Drawing.Size(245, 100)
                content.DisplaySize = New System.Drawing.Size(245, 100)
                content.FloatingSize = New System.Drawing.Size(245, 450)

                content.Docked = True
                DockingManager.Contents.Add(content)

                DockingManager.BackColor = Color.FromArgb(CByte(PanelStatusThemeRgb_R), CByte(PanelStatusThemeRgb_G), CByte(PanelStatusThemeRgb_B))
                DockingManager.InactiveTextColor = Color.FromArgb(CByte(ThemeFontRgb_R), CByte(ThemeFontRgb_G), CByte(ThemeFontRgb_B))
                DockingManager.ActiveTextColor = Color.FromArgb(CByte(ThemeFontRgb_R), CByte(ThemeFontRgb_G), CByte(ThemeFontRgb_B))

                DockingManager.Container.ForeColor = Color.FromArgb(CByte(ThemeFontRgb_R), CByte(ThemeFontRgb_G), CByte(ThemeFontRgb_B))
                ' An inner control must exist, from m_pnlLogPanel now or from an earlier call.
                ' Without one this throws, and the content stays in Contents without being placed
                ' by AddContentWithState.
                DockingManager.InnerControl.ForeColor = Color.FromArgb(CByte(ThemeFontRgb_R), CByte(ThemeFontRgb_G), CByte(ThemeFontRgb_B))

                ' The window now hosting the content is kept, so AddContentToWindowContent targets
                ' that same window.
                m_objDockContent = DockingManager.AddContentWithState(content, IntState)
                DockingManager.AddContentToWindowContent(content, m_objDockContent)
                ' Contents(0) is the first content ever added to this manager, which is the new
                ' one only on the manager's first call.
                DockingManager.Contents(0).Docked = True
            End If
        Catch objException As Exception
            Infrastructure.Logger.WriteLog("AddDockingContent: " & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' StrThemeRGBs needs nine "|"-separated integers, in order dock background, panel status and
    ''' dock border RGB; StrThemeFontRGBs needs three for the font. For example,
    ''' "240|240|240|200|200|200|90|90|90" gives a dock background of (240,240,240). A missing or
    ''' non-numeric part is only logged: earlier fields keep their new values, later ones their old
    ''' values.
    ''' </summary>
    Public Sub ReadThemeSettings()
        Dim objUtilityThemeSetting As New Utilities.UtilityThemeSetting
        Try
            objUtilityThemeSetting.ReadSettings()
            Dim strThemeRGBs() As String = objUtilityThemeSetting.StrThemeRGBs.Split(CChar("|"))
            DockBackRgb_R = CInt(strThemeRGBs(0).ToString)
            DockBackRgb_G = CInt(strThemeRGBs(1).ToString)
            DockBackRgb_B = CInt(strThemeRGBs(2).ToString)
            PanelStatusThemeRgb_R = CInt(strThemeRGBs(3).ToString)
            PanelStatusThemeRgb_G = CInt(strThemeRGBs(4).ToString)
            PanelStatusThemeRgb_B = CInt(strThemeRGBs(5).ToString)
            DockBorderRgb_R = CInt(strThemeRGBs(6).ToString)
            DockBorderRgb_G = CInt(strThemeRGBs(7).ToString)
            DockBorderRgb_B = CInt(strThemeRGBs(8).ToString)

            Dim strThemeFontRGBs() As String = objUtilityThemeSetting.StrThemeFontRGBs.Split(CChar("|"))
            ThemeFontRgb_R = CInt(strThemeFontRGBs(0).ToString)
            ThemeFontRgb_G = CInt(strThemeFontRGBs(1).ToString)
            ThemeFontRgb_B = CInt(strThemeFontRGBs(2).ToString)

        Catch objException As Exception
            Infrastructure.Logger.WriteLog("ReadThemeSettings: " & objException.Message)
        Finally
            objUtilityThemeSetting = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The row's Text is the code, and the six subitems follow in the order name, symbol, strike,
    ''' expiry, type, series, so the list's columns must match that order. The property setters
    ''' change only the fields, so the displayed row keeps its constructor values.
    ''' </summary>
    Public Class ContractListViewItem : Inherits ListViewItem

        Private m_strCode As String
        Private m_strName As String
        Private m_strSymbol As String
        Private m_strStrike As String
        Private m_strExpiry As String
        Private m_strType As String
        Private m_strSeries As String

        Public Property ItemCode() As String
            Get
                Return m_strCode
            End Get
            Set(ByVal value As String)
                m_strCode = value
            End Set
        End Property

        Public Property ItemName() As String
            Get
                Return m_strName
            End Get
            Set(ByVal value As String)
                m_strName = value
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Return m_strSymbol
            End Get
            Set(ByVal value As String)
                m_strSymbol = value
            End Set
        End Property

        Public Property Strike() As String
            Get
                Return m_strStrike
            End Get
            Set(ByVal value As String)
                m_strStrike = value
            End Set
        End Property

        Public Property Expiry() As String
            Get
                Return m_strExpiry
            End Get
            Set(ByVal value As String)
                m_strExpiry = value
            End Set
        End Property

        Public Property OptionType() As String
            Get
                Return m_strType
            End Get
            Set(ByVal value As String)
                m_strType = value
            End Set
        End Property

        Public Property Series() As String
            Get
                Return m_strSeries
            End Get
            Set(ByVal value As String)
                m_strSeries = value
            End Set
        End Property

        Public Sub New(ByVal strCode As String, ByVal strName As String, ByVal strSymbol As String, ByVal strStrike As String, ByVal strExpiry As String, ByVal strType As String, ByVal strSeries As String)
            m_strCode = strCode
            m_strName = strName
            m_strSymbol = strSymbol
            m_strStrike = strStrike
            m_strExpiry = strExpiry
            m_strType = strType
            m_strSeries = strSeries
            Me.Text = strCode
            Me.SubItems.Add(strName)
            Me.SubItems.Add(strSymbol)
            Me.SubItems.Add(strStrike)
            Me.SubItems.Add(strExpiry)
            Me.SubItems.Add(strType)
            Me.SubItems.Add(strSeries)
        End Sub
    End Class
End Module
End Namespace

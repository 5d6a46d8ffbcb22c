' Handles the colors-and-fonts part of the user settings form. It reads one color record, either
' from the user settings file or from a built-in default. It pushes each stored color into the
' tagged labels under highlightgroupbox, the grid font into the sample text boxes, and the tick
' style into two radio buttons. Saving walks the same control tree to build two parallel
' tab-separated strings, one of field names and one of values, appends the grid font and tick
' style, and writes them back as a single line. Controls are matched to record fields by the
' AccessibleName values that setControlNameIntoAccessibleName assigns. The ColorInfoCollection
' part builds one tab page per ColorInfo and saves every page on request.
Imports System.IO
Imports Utilities
Imports Infrastructure
Imports GUI
Imports MyColorConfiguration
Imports BOPlus

Partial Public Class frmUserSettings
    Inherits cmpForm

    ''' <summary>
    ''' Parsed color record that every load, dialog and save step reads from. It is left Nothing
    ''' when loadColorSetting finds no usable record, and loadSavedColorSettings checks for that
    ''' before reading fields.
    ''' </summary>
    Private g_recHelperDefaultColor As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Accumulators that controlToHandler resets, controlAttributeToRecordHelper fills and
    ''' saveColorSetting completes and writes. The name at each tab position pairs with the value at
    ''' the same position, so both must always grow together.
    ''' </summary>
    Dim ColorIdentifierNameSaver As String
    Dim ColorValueNameSaver As String

    'copy from frmStockPopup.vb
    Private Shared Sub setArbitrageOrderPriceTypeList(ByRef e As cmpCombobox)
        ' Clearing first keeps repeated calls from duplicating the two price-type entries.
        With e
            .Items.Clear()
            .Items.Add(Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            .Items.Add(Constants.General.ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL)
        End With
    End Sub

    ''' <summary>
    ''' Fills the volume-type combo with its two choices.
    ''' cmbArbitrageOrderVolType_SelectedIndexChanged compares the combo text against these same
    ''' constants.
    ''' </summary>
    Private Shared Sub setArbitrageOrderVolumeTypeList(ByRef e As cmpCombobox)
        With e
            .Items.Clear()
            .Items.Add(Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            .Items.Add(Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL)
        End With
    End Sub

    ''' <summary>
    ''' A fixed volume shows and enables the volume box. Min-of-buy-sell hides the label, disables
    ''' the box and blanks it so no stale number remains. Any other text leaves both controls as
    ''' they are.
    ''' </summary>
    Private Sub cmbArbitrageOrderVolType_SelectedIndexChanged(sender As Object, e As EventArgs)
        If cmbArbitrageOrderVolType.Text = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED Then
            lblArbitrageOrderVol.Visible = True
            txtArbitrageOrderVol.Enabled = True
        ElseIf cmbArbitrageOrderVolType.Text = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL Then
            lblArbitrageOrderVol.Visible = False
            txtArbitrageOrderVol.Enabled = False
            txtArbitrageOrderVol.Text = fn.Blank()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the series-order list with a blank entry first, followed by name, date and
    ''' last-modified.
    ''' </summary>
    Private Sub setDefaultSeriesOrder()
        cmbSeriesOrder.Items.Clear()
        Me.cmbSeriesOrder.Items.Add(fn.Blank())
        Me.cmbSeriesOrder.Items.Add(fn.SortByName())
        Me.cmbSeriesOrder.Items.Add(fn.SortByDate())
        Me.cmbSeriesOrder.Items.Add(fn.SortByLastModified())

    End Sub
    Private Sub setSeriesOrderFromConfig()
        ' The stored server sort code is trimmed and upper-cased before each comparison, so case
        ' or surrounding spaces do not stop a match. An unrecognised code selects the blank entry.
        If gs_strSeriesOrder.Trim().ToUpper() = fn.ServerSortByName() Then
            cmbSeriesOrder.Text = fn.SortByName()
        ElseIf gs_strSeriesOrder.Trim().ToUpper() = fn.ServerSortByDate() Then
            cmbSeriesOrder.Text = fn.SortByDate()
        ElseIf gs_strSeriesOrder.Trim().ToUpper() = fn.ServerSortByCreatedTime() Then
            cmbSeriesOrder.Text = fn.SortByCreatedTime()
        ElseIf gs_strSeriesOrder.Trim().ToUpper() = fn.ServerSortById() Then
            cmbSeriesOrder.Text = fn.SortById()
        Else
            'default
            cmbSeriesOrder.Text = fn.Blank()
        End If
    End Sub
    Private Sub btnChooseFont_Click(ByVal sender As Object, ByVal m As EventArgs)
        FontDialog1.ShowColor = False
        FontDialog1.ShowApply = False
        FontDialog1.ShowEffects = False
        FontDialog1.ShowHelp = False
        FontDialog1.AllowVerticalFonts = False

        ' The message board font is kept as text split on commas into name, size and a numeric
        ' FontStyle value, which preselects the dialog. For example, a stored style of 3 becomes
        ' Bold plus Italic.
        If gv_strMsgBoardFont IsNot Nothing Then
            Dim s = gv_strMsgBoardFont.Split(",")
            FontDialog1.Font = New System.Drawing.Font(s(0), CSng(s(1)), CType(CSng(s(2)), FontStyle), System.Drawing.GraphicsUnit.Point)
        End If
        ' Only an OK result changes anything. A font that fails isValidFont or isSupportedFont
        ' shows a message and leaves the current font in place.
        If Windows.Forms.DialogResult.OK = FontDialog1.ShowDialog(Me) Then
            If isValidFont(FontDialog1.Font) AndAlso isSupportedFont(FontDialog1.Font) Then
                changeFontName(FontDialog1.Font.Name, FontDialog1.Font.Size, FontDialog1.Font.Bold, FontDialog1.Font.Italic, ee.ChangeWindow)
            Else
                ShowMessage(Me, fn.FontSizeNotSupported(), fn.Blank(), fn.Blank(), MessageBoxIcon.Information)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the style by adding flags to Regular, which is 0. Bold is 1 and Italic is 2, so a
    ''' bold italic choice gives 3. The font is then applied in pixels to the sample controls chosen
    ''' by WindowToChange.
    ''' </summary>
    Private Sub changeFontName(ByVal fontName As String, ByVal fontsize As String, ByVal bold As Boolean, ByVal italic As Boolean, ByVal WindowToChange As ee)
        Dim TextStyle As FontStyle = FontStyle.Regular
        If italic Then
            TextStyle += FontStyle.Italic
        End If
        If bold Then
            TextStyle += FontStyle.Bold
        End If

        Try
            If WindowToChange = ee.ChangeWindow Then
                txtWindowFont.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                ' Only the ChangeWindow branch persists anything. It stores name, size and the
                ' style's numeric value, which btnChooseFont_Click later parses back with CSng and
                ' CType.
                gv_strMsgBoardFont = fontName & fn.FontSeparator() & fontsize & fn.FontSeparator() & TextStyle.GetHashCode.ToString
                BOLT.createMsgBoardFontFile(gv_strMsgBoardFont)
            ElseIf WindowToChange = ee.ChangePriceBoard Then
                txtPriceBoardFont.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
            ElseIf WindowToChange = ee.ChangeMarketWatch Then
                txtMarketWatchFont.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
            ElseIf WindowToChange = ee.ChangeAllWindow Then
                ' ChangeAllWindow updates the grid font box and every sample. saveColorSetting
                ' later reads txtRowDataFont.Font into the record, so this box is the source of
                ' the saved grid font.
                txtRowDataFont.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                txtWindowSample.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                txtMessageBoardSample.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                txtPriceBoardSample.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                rowDataSample1.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                rowDataSample2.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                rowDataSample3.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
                rowDataSample4.Font = New System.Drawing.Font(fontName, CSng(fontsize), TextStyle, System.Drawing.GraphicsUnit.Pixel)
            End If
        Catch ex As Exception
            ' A font that cannot be built, for example when CSng cannot parse the size, is
            ' reported here. Samples already updated earlier in the same branch keep their new
            ' font.
            ShowMessage(Me, ex.Message, gstrMyTitle, Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Overloads Sub rdbTickColor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Both color panels stay disabled for as long as the tick-color box is checked.
        pnlDefault.Enabled = Not chkTickColor.Checked
        pnlTickOn.Enabled = Not chkTickColor.Checked
    End Sub
    Private Overloads Sub btnSelectColor_Click(ByVal sender As Object, ByVal m As EventArgs)

        ' The sender must be a Label. The dialog opens on the label's current color, and
        ' cancelling leaves that color unchanged.
        Dim lbl As Label = DirectCast(sender, Label)
        colDia.Color = lbl.BackColor
        If Windows.Forms.DialogResult.OK = colDia.ShowDialog Then
            lbl.BackColor = colDia.Color
        End If
    End Sub

    Private Sub cbActivateScripAlert_CheckedChanged(sender As Object, e As EventArgs)
        ' The audible option is usable only while scrip alerts are active, and focus moves to it
        ' when alerts are turned on.
        If cbActivateScripAlert.Checked = True Then
            cbScripAlertAudible.Enabled = True
            cbScripAlertAudible.Focus()
        Else
            cbScripAlertAudible.Enabled = False
        End If
    End Sub

    Private Sub assignTagToLabelName()
        ' A non-blank Tag is what makes a label or radio button take part in color loading, saving
        ' and click wiring. The recursive walkers below skip every control whose Tag equals
        ' fn.Blank().
        lblBGColor.Tag = fn.BGColorTag()
        lblFGColor.Tag = fn.FGColorTag()
        lblMWUpFillBGColor.Tag = fn.BGColorTag()
        lblMWUpFillFGColor.Tag = fn.FGColorTag()
        lblMWUpFontColor.Tag = fn.BGColorTag()
        lblMWDownFillBGColor.Tag = fn.BGColorTag()
        lblMWDownFillFGColor.Tag = fn.FGColorTag()
        lblMWDownFontColor.Tag = fn.BGColorTag()
        lblMWNoChangeFillBGColor.Tag = fn.BGColorTag()
        lblMWNoChangeFillFGColor.Tag = fn.FGColorTag()
        lblMWNoChangeFontColor.Tag = fn.BGColorTag()
        lblMWRowSelectBGColor.Tag = fn.RowSelectBGColorTag()
        lblMWCellSelectBGColor.Tag = fn.CellSelectBGColorTag()
        rbTickStyle.Tag = fn.MWTickStyleTag()
        lblScripAlertBGColor.Tag = fn.ScripAlertBGColorTag()
        rdbTickColorBtnYes.Tag = fn.BGColorTag()
        rdbTickColorBtnNo.Tag = fn.FGColorTag()
        ' AccessibleName keys are assigned before the click handlers are attached and before any
        ' record is read or written through them.
        setControlNameIntoAccessibleName()
        Dim col As Control.ControlCollection
        col = Me.highlightgroupbox.Controls
        ' Only tagged labels inside highlightgroupbox, including nested group boxes, get the
        ' color-picker click. Each call adds another handler, so a second call makes one click
        ' open the dialog twice.
        AddClickEventToLabelColorBox(col)
    End Sub

    Private Sub loadSavedColorSettings()
        ' Reads the user file first. If no record could be parsed, a not-found message is shown
        ' and every control keeps its current value.
        loadColorSetting()
        If g_recHelperDefaultColor IsNot Nothing Then
            Dim col As Control.ControlCollection
            col = Me.highlightgroupbox.Controls
            setColorFromRecordHelperToLabel(col)
            ' The grid font field is name, size, bold and italic, with the flags saved as CInt of
            ' a Boolean. For example, "Arial,9,-1,0" means bold and not italic, because any
            ' non-zero integer becomes True. If the flags fail to convert, or there are not
            ' exactly four parts, the font falls back to regular.
            Dim strDefaultCheckOrder = g_recHelperDefaultColor.getFieldByName(Constants.General.ROW_DATA_START, txtRowDataFont.AccessibleName.ToString()) 'defaultCheckOrderColor and font
            If Not (strDefaultCheckOrder = fn.Blank()) Then
                Dim data = strDefaultCheckOrder.Split(",")
                If data.Length = 4 Then
                    Try
                        Call changeFontName(data(0), data(1), CInt(data(2)), CInt(data(3)), ee.ChangeAllWindow)
                    Catch ex As Exception
                        Call changeFontName(data(0), data(1), False, False, ee.ChangeAllWindow)
                    End Try
                Else
                    Call changeFontName(data(0), data(1), False, False, ee.ChangeAllWindow)
                End If
            End If

            'tickstyle
            Dim defaulttickstyle = g_recHelperDefaultColor.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.MWTickStyle)
            ' An empty tick style counts as 2. A value of 2 checks Yes, 0 checks No, and any other
            ' number leaves both radio buttons unchanged.
            If defaulttickstyle Is Nothing OrElse defaulttickstyle.Trim.Length = 0 Then defaulttickstyle = CStr(2)
            If CDbl(defaulttickstyle) = 2 Then
                rdbTickColorBtnYes.Checked = True
            ElseIf CDbl(defaulttickstyle) = 0 Then
                rdbTickColorBtnNo.Checked = True
            End If
        Else
            ShowMessage(Me, fn.ColorSettingsNotFound(), gstrMyTitle, Text, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub setControlNameIntoAccessibleName()
        ' Each AccessibleName is the field name that control reads from and writes to in the
        ' record. These names must match the keys in both the user file and the default record, or
        ' lookups and CInt conversions will fail.
        lblBGColor.AccessibleName = Constant.GridConstants.BGColor
        lblFGColor.AccessibleName = Constant.GridConstants.FGColor

        lblMWUpFillBGColor.AccessibleName = Constant.GridConstants.UpFillBGColor
        lblMWUpFillFGColor.AccessibleName = Constant.GridConstants.UpFillFGColor
        lblMWUpFontColor.AccessibleName = Constant.GridConstants.UpFontColor


        lblMWDownFillBGColor.AccessibleName = Constant.GridConstants.DownFillBGColor
        lblMWDownFillFGColor.AccessibleName = Constant.GridConstants.DownFillFGColor
        lblMWDownFontColor.AccessibleName = Constant.GridConstants.DownFontColor


        lblMWNoChangeFillBGColor.AccessibleName = Constant.GridConstants.NochangeFillBGColor
        lblMWNoChangeFillFGColor.AccessibleName = Constant.GridConstants.NochangeFillFGColor
        lblMWNoChangeFontColor.AccessibleName = Constant.GridConstants.NoChangeFontColor


        lblMWRowSelectBGColor.AccessibleName = Constant.GridConstants.RowSelectBGColor
        lblMWCellSelectBGColor.AccessibleName = Constant.GridConstants.CellSelectBGColor


        lblScripAlertBGColor.AccessibleName = Constant.GridConstants.ScripAlertBGColor

        txtRowDataFont.AccessibleName = Constant.GridConstants.GridFont
        rbTickStyle.AccessibleName = fn.MWTickStyleTag()
    End Sub

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On form load the built-in default record is applied, not the user file. The remaining
        ' steps repeat loadSavedColorSettings for colors, grid font and tick style.
        g_recHelperDefaultColor = Nothing
        g_recHelperDefaultColor = New RecordSplitter.RecordHelper(fn.DefaultColorSettings())
        Dim col As Control.ControlCollection
        col = Me.highlightgroupbox.Controls
        setColorFromRecordHelperToLabel(col)
        Dim strDefaultCheckOrder = g_recHelperDefaultColor.getFieldByName(Constants.General.ROW_DATA_START, txtRowDataFont.AccessibleName.ToString()) 'defaultCheckOrderColor and font
        If Not (strDefaultCheckOrder = fn.Blank()) Then
            Dim data = strDefaultCheckOrder.Split(",")
            If data.Length = 4 Then
                Try
                    Call changeFontName(data(0), data(1), CInt(data(2)), CInt(data(3)), ee.ChangeAllWindow)
                Catch ex As Exception
                    Call changeFontName(data(0), data(1), False, False, ee.ChangeAllWindow)
                End Try
            Else
                Call changeFontName(data(0), data(1), False, False, ee.ChangeAllWindow)
            End If
        End If

        'tickstyle
        Dim defaulttickstyle = g_recHelperDefaultColor.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.MWTickStyle)
        If defaulttickstyle Is Nothing OrElse defaulttickstyle.Trim.Length = 0 Then defaulttickstyle = CStr(2)
        If CDbl(defaulttickstyle) = 2 Then
            rdbTickColorBtnYes.Checked = True
        ElseIf CDbl(defaulttickstyle) = 0 Then
            rdbTickColorBtnNo.Checked = True
        End If
    End Sub

    Private Overloads Sub btnRowDataFont_Click(ByVal sender As Object, ByVal m As EventArgs)
        FontDialog1.ShowColor = False
        FontDialog1.ShowApply = False
        FontDialog1.ShowEffects = False
        FontDialog1.ShowHelp = False
        FontDialog1.AllowVerticalFonts = False

        ' The dialog is first seeded from the message board font, then overridden below by the
        ' grid font stored in the record when that field is present.
        If gv_strMsgBoardFont IsNot Nothing Then
            Dim s = gv_strMsgBoardFont.Split(",")
            FontDialog1.Font = New System.Drawing.Font(s(0), CSng(s(1)), CType(CSng(s(2)), FontStyle), System.Drawing.GraphicsUnit.Point)
        End If

        If Not g_recHelperDefaultColor Is Nothing Then
            Dim strFont = g_recHelperDefaultColor.getFieldByName(Constants.General.ROW_DATA_START, txtRowDataFont.AccessibleName.ToString())
            If Not strFont = fn.Blank() Then
                Dim data = strFont.Split(",")

                Dim TextStyle As FontStyle = FontStyle.Regular
                ' The italic and bold text fields are converted implicitly to Boolean. "0" means
                ' off and a non-zero number such as "-1" means on.
                If data(3) Then
                    TextStyle += FontStyle.Italic
                End If
                If data(2) Then
                    TextStyle += FontStyle.Bold
                End If
                FontDialog1.Font = New System.Drawing.Font(data(0), CSng(data(1)), TextStyle, System.Drawing.GraphicsUnit.Point)
            End If
        End If

        If Windows.Forms.DialogResult.OK = FontDialog1.ShowDialog(Me) Then
            If isValidFont(FontDialog1.Font) AndAlso isSupportedFont(FontDialog1.Font) Then
                ' The choice passes through the same validity checks as the message board dialog
                ' and is then applied to every grid sample through ChangeAllWindow.
                Call changeFontName(FontDialog1.Font.Name, FontDialog1.Font.Size, FontDialog1.Font.Bold, FontDialog1.Font.Italic, ee.ChangeAllWindow)
            Else
                ShowMessage(Me, fn.FontSizeNotSupported(), fn.Blank(), fn.Blank(), MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Overloads Sub GridColorLabel_MouseLeave(ByVal sender As Object, ByVal m As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        ' Restores the plain white-on-black-text look after a hover.
        lbl.BackColor = Color.White
        lbl.ForeColor = Color.Black
    End Sub

    Private Overloads Sub GridColorLabel_MouseHover(ByVal sender As Object, ByVal m As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        ' Each hover component passes through CByte, so HoverColorR, HoverColorG and HoverColorB
        ' must each lie between 0 and 255.
        lbl.BackColor = Color.FromArgb(CByte(HoverColorR), CByte(HoverColorG), CByte(HoverColorB))
        lbl.ForeColor = Color.White
    End Sub

    Private Overloads Sub btnSelectColor_MouseClick(ByVal sender As Object, ByVal m As EventArgs)

        ' This is the handler that AddClickEventToLabelColorBox attaches. It behaves the same way
        ' as btnSelectColor_Click.
        Dim lbl As Label = DirectCast(sender, Label)
        colDia.Color = lbl.BackColor
        If Windows.Forms.DialogResult.OK = colDia.ShowDialog Then
            lbl.BackColor = colDia.Color
        End If

    End Sub

    Private Sub AddClickEventToLabelColorBox(ByRef col As Control.ControlCollection)
        ' Group boxes are found by comparing full type-name strings and then searched recursively.
        ' Labels with a blank Tag, and all other control types, are ignored.
        For Each ctl As Control In col
            If ctl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                AddClickEventToLabelColorBox(ctl.Controls)
            ElseIf ctl.GetType.ToString = fn.LabelTypeName() Then
                If ctl.Tag <> fn.Blank() Then
                    AddHandler DirectCast(ctl, Label).Click, AddressOf btnSelectColor_MouseClick
                End If
            End If
        Next
    End Sub
    Private Sub setColorFromRecordHelperToLabel(ByRef col As Control.ControlCollection)
        For Each ctl As Control In col
            If ctl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                setColorFromRecordHelperToLabel(ctl.Controls)
            ElseIf ctl.GetType.ToString = fn.LabelTypeName() Then
                If ctl.Tag <> fn.Blank() Then
                    ' The stored value is a signed ARGB integer. For example, "-16777216" is
                    ' 0xFF000000, which is opaque black. A missing or non-numeric field makes CInt
                    ' throw out of the whole walk.
                    Dim strdat = g_recHelperDefaultColor.getFieldByName(Constants.General.ROW_DATA_START, DirectCast(ctl, Label).AccessibleName)
                    DirectCast(ctl, Label).BackColor = Color.FromArgb(CInt(strdat))
                End If
            End If
        Next
    End Sub

    Private Sub controlToHandler()
        ' Runs the save sequence: reset both accumulators, collect label and radio values, write
        ' the file, then refresh. Any exception is logged rather than shown, although
        ' saveColorSetting reports its own write errors to the user.
        ColorIdentifierNameSaver = fn.Blank()
        ColorValueNameSaver = fn.Blank()
        Try
            Dim col As Control.ControlCollection
            col = Me.highlightgroupbox.Controls
            controlAttributeToRecordHelper(col)
            saveColorSetting()
            refreshColorSettings()
        Catch ex As Exception
            Logger.WriteLog(fn.ColorSaveError() + ex.StackTrace)
            Logger.WriteLog(fn.SystemError() + ex.Message)
        End Try
    End Sub

    Private Sub controlAttributeToRecordHelper(ByRef col As Control.ControlCollection)
        For Each ctl As Control In col
            If ctl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                controlAttributeToRecordHelper(ctl.Controls)
            ElseIf ctl.GetType.ToString = fn.LabelTypeName() Then
                If ctl.Tag <> fn.Blank() Then
                    ' Each tagged label adds its field name and its ARGB value, each followed by a
                    ' tab. A white label, for example, contributes "-1" because 0xFFFFFFFF is -1
                    ' as a signed integer.
                    ColorIdentifierNameSaver = ColorIdentifierNameSaver + ctl.AccessibleName + fn.Tab()
                    ColorValueNameSaver = ColorValueNameSaver + CStr(ctl.BackColor.ToArgb) + fn.Tab()
                End If
            ElseIf ctl.GetType.ToString = Constants.General.TYPE_RADIO_BUTTON Then
                If ctl.Tag <> fn.Blank() Then
                    ColorIdentifierNameSaver = ColorIdentifierNameSaver + ctl.AccessibleName + fn.Tab()
                    ' Tagged radio buttons save their Checked state as the text "True" or "False".
                    ColorValueNameSaver = ColorValueNameSaver + CStr(CType(ctl, cmpRadioButton).Checked) + fn.Tab()
                End If
            End If
        Next
    End Sub

    Private Sub loadColorSetting()
        Dim f As FileStream
        ' An empty file is created and its handle closed right away so the StreamReader below can
        ' open it.
        If Not File.Exists(strColorUserSettings) Then
            f = File.Create(strColorUserSettings)
            f.Close()
        End If
        Dim reader As StreamReader = Nothing
        Try
            reader = New StreamReader(strColorUserSettings)
            ' Only the first line of the file is used as the record.
            Dim latestrecord = reader.ReadLine
            ' A missing or blank first line falls back to the built-in default record.
            If latestrecord Is Nothing OrElse latestrecord.Trim = fn.Blank() Then
                latestrecord = fn.DefaultColorSettings()
            End If
            ' If reading throws before this line, the field keeps whatever record it held before,
            ' and the error is only logged.
            g_recHelperDefaultColor = Nothing
            If Not latestrecord Is Nothing Then
                If Not latestrecord.Trim = fn.Blank() Then
                    ' A record is built only from non-blank text, so a blank default record leaves
                    ' the field Nothing.
                    g_recHelperDefaultColor = New RecordSplitter.RecordHelper(latestrecord)
                End If
            Else
                g_recHelperDefaultColor = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog(fn.FileOpenError() + ex.Message)
        Finally
            If Not reader Is Nothing Then reader.Close()
        End Try
    End Sub
    Private Sub saveColorSetting()
        Dim STRWRITE As StreamWriter = Nothing
        Try
            ' Resetting the attributes to Normal clears a read-only flag so the StreamWriter can
            ' overwrite the file.
            If File.Exists(strColorUserSettings) Then File.SetAttributes(strColorUserSettings, FileAttributes.Normal)
            STRWRITE = New StreamWriter(strColorUserSettings)
            ' The collected strings already end in a tab, so this adds an empty field before the
            ' font entry. It does so in both the name string and the value string, which keeps
            ' their positions aligned.
            ColorIdentifierNameSaver = (ColorIdentifierNameSaver + fn.Tab() + txtRowDataFont.AccessibleName) + fn.Tab() + Constant.GridConstants.MWTickStyle
            ' The font value is name, size, bold and italic joined by fn.FontSeparator, with flags
            ' from CInt of a Boolean. For example, Arial 9 bold becomes Arial, 9, -1 and 0.
            ColorValueNameSaver = (ColorValueNameSaver + fn.Tab() + txtRowDataFont.Font.Name) + fn.FontSeparator() + CStr(txtRowDataFont.Font.Size) + fn.FontSeparator() + CStr(CInt(txtRowDataFont.Font.Bold)) + fn.FontSeparator() + CStr(CInt(txtRowDataFont.Font.Italic))

            ' Yes saves 2 and No saves 0. If neither button is checked, 2 is saved, matching the
            ' default that loading assumes for an empty field.
            If rdbTickColorBtnYes.Checked Then
                ColorValueNameSaver = ColorValueNameSaver + fn.Tab() + CStr(2)
            ElseIf rdbTickColorBtnNo.Checked Then
                ColorValueNameSaver = ColorValueNameSaver + fn.Tab() + CStr(0)
            Else
                ColorValueNameSaver = ColorValueNameSaver + fn.Tab() + CStr(2)
            End If

            ' The whole record is one line: the header, the name list, fn.KeyValueSeparator, then
            ' the value list. It replaces the previous file contents.
            STRWRITE.WriteLine(fn.ColorRecordHeader() + ColorIdentifierNameSaver + fn.KeyValueSeparator() + ColorValueNameSaver)
            STRWRITE.Flush()
            STRWRITE.Close()
            STRWRITE = Nothing
        Catch ex As Exception
            ' On failure the writer is closed so the file handle is released, and the error is
            ' shown to the user.
            If STRWRITE IsNot Nothing Then STRWRITE.Close()
            ShowMessage(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Property ColorInfoCollection As ColorInfoCollection
        Set(value As ColorInfoCollection)
            ' Assigning a collection immediately rebinds the form list through BindPages().
            _ColorInfoCollection = value
            BindPages()

        End Set
        Get
            Return _ColorInfoCollection
        End Get
    End Property

    Private _ColorInfoCollection As ColorInfoCollection
    ''' <summary>
    ''' Copied into every ColorSettingInfo that BindPages creates.
    ''' </summary>
    Private _UserId As Long

    Private Sub cmbSelectForm_SelectedIndexChanged(sender As Object, m As EventArgs)
        ' The selected item must be a FormMaster, or CType throws. Pages are rebuilt only when the
        ' collection has info for that form's Id.
        Dim c = _ColorInfoCollection.GetInfo(CType(cmbSelectForm.SelectedItem, FormMaster).Id)
        If c Is Nothing = False Then BindPages(c)
        Invalidate()

    End Sub

    Private Sub BindPages()
        BindFormList()
    End Sub

    Private Sub BindPages(ByRef info As ColorInfoCollection)
        ' Clears all pages, then adds one per ColorInfo, each holding a docked ColorSettingInfo
        ' that also receives the collection's count. Layout is suspended while the pages are
        ' added.
        tabpagesettings.TabPages.Clear()
        Invalidate()
        SuspendLayout()
        Dim j = 1

        For Each item As ColorInfo In info
            Dim csi = New ColorSettingInfo
            csi.UserId = _UserId
            csi.CollectionCount = info.Count
            csi.ColorInfo = item
            csi.Dock = DockStyle.Fill
            Dim page As New cmpTabPage
            page.Text = item.ToString
            page.Controls.Add(csi)
            tabpagesettings.TabPages.Add(page)
            j += 1
        Next

        ResumeLayout()
    End Sub

    Public Sub SaveListViewSettings()
        ' Each page's first control must be the ColorSettingInfo that BindPages added, or
        ' DirectCast throws. Pages are saved in tab order.
        For Each item As TabPage In tabpagesettings.TabPages
            Dim xx = DirectCast(item.Controls(0), ColorSettingInfo)
            xx.SaveSettings()
        Next
    End Sub


    ''' <summary>Which sample a font chosen in the font dialog is applied to.</summary>
    Private Enum ee
        ''' <summary>
        ''' Only ChangeWindow stores its font to the message board font file. The other members
        ''' update sample controls only.
        ''' </summary>
        ChangeWindow
        ChangePriceBoard
        ChangeMarketWatch
        ChangeAllWindow
    End Enum

End Class

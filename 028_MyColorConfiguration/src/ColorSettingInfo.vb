''' <summary>
''' A user control that edits one color rule. It loads a ColorInfo into its combos, check boxes,
''' text boxes and color and font labels, and lets the user pick colors and a font through dialogs.
''' It then writes the edits back and passes the object to a ColorController. Assigning ColorInfo
''' triggers DisplayData, which builds the priority list from CollectionCount, so CollectionCount
''' has to be set first. The picked colors wait in m_currentForeColor and m_currentBackColor until
''' SaveData copies them, and SaveSettings builds the controller from the shared user id and the
''' shared IS_ZALRORO flag.
''' </summary>
Public Class ColorSettingInfo

        Inherits GUI.cmpUserControl

#Region "Enums"

        Enum CurrentParameter

            FrontColor = 1

            BackColor = 2
        End Enum

#End Region

#Region "Class Level Members"


        ''' <summary>
        '''  Current background color.
        ''' </summary>
        Private m_currentBackColor As Color

        ''' <summary>
        ''' Current foreground color
        ''' </summary>
        Private m_currentForeColor As Color

        ''' <summary>
        ''' Color info object
        ''' </summary>
        Private m_colorInfo As ColorInfo

        ''' <summary>
        ''' Current user id
        ''' </summary>
        Private Shared m_userId As Long

        ''' <summary>
        ''' Number of entries offered in the priority combo, set through CollectionCount.
        ''' </summary>
        Private intCount As Integer

        ''' <summary>
        ''' Shared by every instance; SaveSettings passes it as the third argument when building the
        ''' ColorController.
        ''' </summary>
        Public Shared IS_ZALRORO As Boolean

#End Region

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the color info.
        ''' </summary>
        Public Property ColorInfo() As ColorInfo
            Get
                Return m_colorInfo
            End Get
            Set(value As ColorInfo)
                ' The field is stored before DisplayData runs because DisplayData reads it;
                ' assigning Nothing skips the refresh and leaves the controls showing their
                ' previous values.
                m_colorInfo = value

                ' Display data.
                DisplayData()
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the use id
        ''' </summary>
        Public Property UserId() As Long
            Get
                Return m_userId
            End Get
            Set(value As Long)
                ' m_userId is Shared, so a value set through one instance is seen by every
                ' instance of this control.
                m_userId = value
            End Set
        End Property

        ''' <summary>
        ''' Set or get search collection 
        ''' </summary>
        Public Property CollectionCount() As Integer
            Get
                Return intCount
            End Get
            Set(value As Integer)
                ' Read by FillPriority when ColorInfo is assigned, so setting it afterwards does
                ' not resize an already filled priority list.
                intCount = value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Rebuilds the list of five comparison operators and selects the one equal to the default.
        ''' An empty or unmatched default leaves SelectedIndex at -1 after the Clear, so nothing is
        ''' selected.
        ''' </summary>
        Private Sub FillComparisonCondition(Optional strDefaultCondition As String = "")

            cboCompareCondition.Items.Clear()

            cboCompareCondition.Items.Add(Constants.General.Equal)

            cboCompareCondition.Items.Add(Constants.General.GreatorThen)

            cboCompareCondition.Items.Add(Constants.General.GreatorThenEqualTo)

            cboCompareCondition.Items.Add(Constants.General.SmallerThen)

            cboCompareCondition.Items.Add(Constants.General.SmallerThenEqualTo)

            If strDefaultCondition = Constants.General.Equal Then

                cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.Equal)

            ElseIf strDefaultCondition = Constants.General.GreatorThen Then

                cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.GreatorThen)

            ElseIf strDefaultCondition = Constants.General.GreatorThenEqualTo Then

                cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.GreatorThenEqualTo)

            ElseIf strDefaultCondition = Constants.General.SmallerThen Then

                cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.SmallerThen)

            ElseIf strDefaultCondition = Constants.General.SmallerThenEqualTo Then

                cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.SmallerThenEqualTo)
            End If

        End Sub

        ''' <summary>
        ''' Fills the combo with 1 to intCount and selects the default by position. For intCount 3
        ''' and DefaultPriorty 2 it holds 1, 2, 3 and selects index 1, the item 2. A default of 0
        ''' gives -1, meaning no selection, while a default above intCount throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Private Sub FillPriority(DefaultPriorty As Integer)

            cboPriority.Items.Clear()

            ' Start from 1 to the desire collection count
            For intIndex As Integer = 0 To intCount - 1

                ' Add to the priority combo
                cboPriority.Items.Add(intIndex + 1)
            Next

            ' Set default
            cboPriority.SelectedIndex = DefaultPriorty - 1

        End Sub

        ''' <summary>
        ''' Display selected font.
        ''' </summary>
        Private Sub btnSelectFont(sender As Object, e As EventArgs) Handles lblFont.Click

            ' Reset flags.
            fdlngFontDialog.ShowColor = False
            fdlngFontDialog.ShowApply = False
            fdlngFontDialog.ShowEffects = True
            fdlngFontDialog.ShowHelp = False

            ' Set parameters.
            fdlngFontDialog.MaxSize = 72
            fdlngFontDialog.AllowVerticalFonts = False

            ' Convert to point 
            Dim Font As New Font(lblFont.Font.FontFamily, lblFont.Font.Size, lblFont.Font.Style, GraphicsUnit.Point)

            ' The dialog opens on a point-unit copy of the label font that keeps the same size
            ' number. DisplayFontText later builds the label font in pixels from the dialog's
            ' point size, so picking 14 gives a 14-pixel label font, which reopens as 14 points.
            fdlngFontDialog.Font = Font

            'Check if user pressed OK
            If System.Windows.Forms.DialogResult.OK = fdlngFontDialog.ShowDialog(Me) Then

                ' Check if the font that user selected supports italic and bold
                If ColorInfo.SupportRegular(fdlngFontDialog.Font) AndAlso _
                    ColorInfo.SupportBold(fdlngFontDialog.Font) Then

                    ' Display the text according to parameter
                    DisplayFontText(fdlngFontDialog.Font.Name, fdlngFontDialog.Font.Size, fdlngFontDialog.Font.Bold, fdlngFontDialog.Font.Italic)

                Else
                    ' Reached when the chosen font fails the regular or bold support check; the
                    ' label font is left as it was.
                    CommonDialog.MyMessage.Show(Constants.ColorSetting.FontError, Constants.ColorSetting.MENU_NAME, Constants.ColorSetting.MENU_NAME, CommonDialog.CustomDialogIcons.Information)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Display font selected by user.
        ''' </summary>
        ''' <param name="strFontName">Name of font</param>
        ''' <param name="strFontSize">Size of font</param>
        ''' <param name="blnBold">Wether font is bold or not</param>
        ''' <param name="blnItalic">Wether font is italic or not</param>
        Private Sub DisplayFontText(strFontName As String, strFontSize As String, blnBold As Boolean, blnItalic As Boolean)
            ' Regular is zero, so adding Italic and Bold yields the combined style. Each flag is
            ' added at most once, which makes the sum the same as a bitwise Or.
            Dim style As FontStyle = FontStyle.Regular

            If blnItalic = True Then
                style = style + FontStyle.Italic
            End If

            If blnBold = True Then
                style = style + FontStyle.Bold
            End If

            ' If the font cannot be created, for example because the size is not positive, the
            ' error is shown and the label keeps its old font.
            Try

                ' Assign font.
                lblFont.Font = New Font(strFontName, CSng(strFontSize), style, GraphicsUnit.Pixel)

            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, GUI.Constants.MY_TITLE, Text, _
                                            CommonDialog.CustomDialogIcons.ErrorMessageBox)
            End Try

        End Sub

        ''' <summary>
        ''' Show background color.
        ''' </summary>
        Private Sub btnSelectBackColor(sender As Object, e As EventArgs) Handles lblBackColor.Click

            ' The label's BackColor acts as both the color swatch and the dialog's starting color.
            Dim lblColor As Label = DirectCast(sender, Label)

            cdlgBackColorDialog.Color = lblColor.BackColor

            If System.Windows.Forms.DialogResult.OK = cdlgBackColorDialog.ShowDialog() Then

                lblColor.BackColor = cdlgBackColorDialog.Color

                ' Kept in the field so SaveData picks it up; cancelling leaves both the swatch and
                ' the field unchanged.
                m_currentBackColor = cdlgBackColorDialog.Color
            End If


        End Sub

        ''' <summary>
        ''' Show foreground color
        ''' </summary>
        Private Sub btnSelectForeColor(sender As Object, e As EventArgs) Handles lblForeColor.Click

            Dim lblColor As Label = DirectCast(sender, Label)

            ' The foreground choice is previewed as the label's BackColor, so the swatch shows the
            ' color itself rather than colored text.
            cdlgForeColorDialog.Color = lblColor.BackColor

            If System.Windows.Forms.DialogResult.OK = cdlgForeColorDialog.ShowDialog() Then

                lblColor.BackColor = cdlgForeColorDialog.Color

                m_currentForeColor = cdlgForeColorDialog.Color
            End If


        End Sub

        ''' <summary>
        ''' Display data according to current information
        ''' </summary>
        Private Sub DisplayData()

            ' Color info object is not nothing
            If Not m_colorInfo Is Nothing Then

                ' Comparison and priority lists are rebuilt on every load; the priority list
                ' depends on intCount being set beforehand.
                FillComparisonCondition(m_colorInfo.ComparisonCondition)

                FillPriority(m_colorInfo.Priority)

                chkIsListView.Checked = m_colorInfo.IsListView

                chkColumnId.Checked = m_colorInfo.ColumnId

                txtDescription.Text = m_colorInfo.Description

                txtColumnIdentifier.Text = m_colorInfo.ColumnIdentifier

                txtComparisonValue.Text = m_colorInfo.CompareValue

                ' Mirroring the loaded colors into the fields means a save without opening either
                ' dialog writes the original colors back.
                m_currentForeColor = m_colorInfo.ForeColor

                lblForeColor.BackColor = m_currentForeColor

                m_currentBackColor = m_colorInfo.BackColor

                lblBackColor.BackColor = m_currentBackColor

                ' The label font is what SaveData stores, so the font shown here is saved unless
                ' the user picks another.
                lblFont.Font = m_colorInfo.Font
            End If


        End Sub

        ''' <summary>
        ''' Save user selected settings.
        ''' </summary>
        Private Sub SaveData()

            ' Assumes ColorInfo has been assigned; the values are written straight into that
            ' object.
            m_colorInfo.Description = txtDescription.Text

            m_colorInfo.IsListView = chkIsListView.Checked

            m_colorInfo.ColumnId = chkColumnId.Checked

            m_colorInfo.ColumnIdentifier = txtColumnIdentifier.Text

            ' Uses the combo's Text, so an empty string is stored when no operator is selected.
            m_colorInfo.ComparisonCondition = cboCompareCondition.Text

            m_colorInfo.CompareValue = txtComparisonValue.Text

            ' Stores the displayed priority number taken from the combo's text, for example "2".
            m_colorInfo.Priority = cboPriority.Text

            m_colorInfo.ForeColor = m_currentForeColor

            m_colorInfo.BackColor = m_currentBackColor

            m_colorInfo.Font = lblFont.Font

        End Sub

        ''' <summary>
        ''' Save settings.
        ''' </summary>
        Public Sub SaveSettings()
            Dim objColorController As ColorController

            ' The two branches differ only in the third argument, which equals IS_ZALRORO.
            If Not IS_ZALRORO Then

                objColorController = New ColorController(m_userId, Constants.ColorSetting.MENU_NAME, False)

            Else

                objColorController = New ColorController(m_userId, Constants.ColorSetting.MENU_NAME, True)
            End If

            ' Save user's selections.
            SaveData()

            ' Send settings to controller to save.
            If Not objColorController.EditInfo(m_colorInfo) Then

                ' Log sucess message.
                Infrastructure.Logger.WriteLog(txtDescription.Text & Constants.General.IS_SAVED)

            End If

        End Sub

#End Region

End Class

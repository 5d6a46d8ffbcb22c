' Builds or refreshes the per-level rows of deposit inputs on the form. ShowDepositLevels collects
' level rows by calling GetUserDepositLevelDetails into one ArrayList and grows the control arrays
' to fit. For each row it then reuses or creates a label, text boxes and check boxes, places them
' on a 30-pixel row grid and routes their edits to RowValue_Changed. The control arrays,
' mLevelCount and the loaded flags are fields, so they persist between calls and later calls
' reposition existing controls instead of adding new ones. After layout, each row's level values
' are packed into a Tag string, and rows can be locked by restricted names, admin status and form
' mode.
Imports Constants
Imports Constants.Fields
Imports GUI

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' A positive id fetches that level's rows, and zero for both ids fetches with (0, 0) instead.
    ''' Rows are appended in fetch order, first-level rows then second-level rows, so row index i
    ''' follows that order.
    ''' </summary>
    Private Sub ShowDepositLevels(ByVal firstLevelId As Integer, ByVal secondLevelId As Integer)
        ' Shared accumulator that each GetUserDepositLevelDetails call appends to. Every entry is
        ' later cast to Integer(), so an entry of any other type throws InvalidCastException
        ' inside the loop.
        Dim levelDetails As New ArrayList
        ' Set before the loaded check, so a request made before the form has loaded is still
        ' recorded even though nothing is drawn.
        mLevelsRequested = True
        If Not mIsLoaded Then Exit Sub
        ' Returns when both ids equal the stored pair, e.g. (4, 7) against a loaded (4, 7). A
        ' change in either id goes on to refetch.
        If firstLevelId = mLoadedFirstLevel And secondLevelId = mLoadedSecondLevel Then Exit Sub
        ' Ids of zero or less skip their fetch. With (3, 0) only the first level type is fetched;
        ' with (3, 8) both are, first then second.
        If firstLevelId > 0 Then GetUserDepositLevelDetails(mFirstLevelType, firstLevelId, levelDetails)
        If secondLevelId > 0 Then GetUserDepositLevelDetails(mSecondLevelType, secondLevelId, levelDetails)
        ' The (0, 0) fetch happens only when both ids are exactly zero. A negative id paired with
        ' zero, e.g. (-1, 0), makes no fetch at all, so the count stays 0 and the row loop is
        ' skipped.
        If firstLevelId = 0 AndAlso secondLevelId = 0 Then GetUserDepositLevelDetails(0, 0, levelDetails)
        ' Stored in a field so the row count outlives this call; it also bounds the loop below.
        mLevelCount = levelDetails.Count
        ' Arrays only grow: lblLevels length is the yardstick, and ReDim Preserve keeps existing
        ' elements, so controls created by earlier calls survive and are reused. With zero levels
        ' the test is false and nothing is resized.
        If lblLevels.Length < levelDetails.Count Then
            ' Example: a previous load of 2 rows and a new load of 5 gives upper bound 4, so slots
            ' 2 to 4 are new and hold Nothing.
            ReDim Preserve lblLevels(mLevelCount - 1)
            ReDim Preserve txtExtraA(mLevelCount - 1)
            ReDim Preserve txtModeLocked(mLevelCount - 1)
            ReDim Preserve txtExtraB(mLevelCount - 1)
            ReDim Preserve txtExtraC(mLevelCount - 1)
            ReDim Preserve chkExtraA(mLevelCount - 1)
            ReDim Preserve chkExtraB(mLevelCount - 1)
            ReDim Preserve txtExtraD(mLevelCount - 1)
            ReDim Preserve txtExtraE(mLevelCount - 1)
            ReDim Preserve chkExtraC(mLevelCount - 1)
            ReDim Preserve chkDepositLimit(mLevelCount - 1)
            ReDim Preserve txtExposure(mLevelCount - 1)
            ReDim Preserve chkExposure(mLevelCount - 1)
            ReDim Preserve txtTurnover(mLevelCount - 1)
            ReDim Preserve chkOptionB(mLevelCount - 1)
            ReDim Preserve chkOptionC(mLevelCount - 1)
        End If
        Dim i As Integer = 0
        ' The block runs once per fetched level, with i as the row index, and only when at least
        ' one level was fetched.
        For i = 0 To mLevelCount - 1
            ' Each fetched entry is an Integer array of that level's values. Further down it is
            ' used only to build the Tag string for txtLevelIds(i).
            Dim levelValues As Integer() = CType(levelDetails(i), Integer())
            ' Creation, styling and adding to Controls happen once per slot. Position, name, tab
            ' index and visibility below are reapplied on every call.
            If lblLevels(i) Is Nothing Then
                lblLevels(i) = New cmpLabel(DesktopWidth)
                Me.Controls.Add(lblLevels(i))
                lblLevels(i).Font = New Font(fn.FontName(), 11, FontStyle.Regular, GraphicsUnit.Pixel)
                ' CByte throws OverflowException if any theme colour constant lies outside 0 to
                ' 255.
                lblLevels(i).ForeColor = System.Drawing.Color.FromArgb(CByte(THEMETEXTCOLOR_RED), CByte(THEMETEXTCOLOR_GREEN), CByte(THEMETEXTCOLOR_BLUE))
                lblLevels(i).Size = New System.Drawing.Size(180, 28)
            End If

            ' Rows start at y 100 with a 30-pixel pitch, so row 0 sits at y 100 and row 3 at y
            ' 190. Every control in a row uses that same y with its own fixed x column.
            lblLevels(i).Location = New System.Drawing.Point(10, 100 + (i * 30))
            ' Each name is a returned prefix with the row index appended, e.g. row 2 appends "2",
            ' which tells rows of one column apart.
            lblLevels(i).Name = fn.LevelLabelName() & i
            ' The label takes tab index 0, while the row's input controls use i + 10.
            lblLevels(i).TabIndex = 0

            ' levelName is read only by the restricted-name check at the end of the row; the label
            ' caption is set separately from it.
            Dim levelName As String = fn.EmptyText()
            CType(lblLevels(i), Label).Text = fn.LevelCaption()
            lblLevels(i).Visible = True
            ' txtDeposit and the other arrays first used from here on (chkDeposit,
            ' txtDepositLimit, txtMultiplier, txtLevelIds, chkOptionA, txtPercent, txtMaxAmount,
            ' chkApply) are not resized by this method. Each of them must already have at least
            ' mLevelCount slots, or indexing throws IndexOutOfRangeException.
            If txtDeposit(i) Is Nothing Then
                txtDeposit(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtDeposit(i))
                CType(txtDeposit(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtDeposit(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtDeposit(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtDeposit(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                txtDeposit(i).Size = New System.Drawing.Size(83, 20)
                CType(txtDeposit(i), TextBox).TextAlign = HorizontalAlignment.Right
                ' Amount boxes accept at most 12 characters, and their key presses go through
                ' txtAmount_KeyPress.
                CType(txtDeposit(i), System.Windows.Forms.TextBoxBase).MaxLength = 12
                ' Text box handlers are attached only inside this creation block. Each box
                ' therefore keeps one KeyPress and one KeyUp subscription for its lifetime,
                ' however often this method runs.
                AddHandler txtDeposit(i).KeyPress, AddressOf txtAmount_KeyPress
                AddHandler txtDeposit(i).KeyUp, AddressOf RowValue_Changed
            End If
            txtDeposit(i).Location = New System.Drawing.Point(200, 100 + (i * 30))
            txtDeposit(i).Name = fn.DepositName() & i
            ' All inputs in a row share TabIndex i + 10, so tab order between rows follows the row
            ' index: 10, 11, 12 and so on.
            txtDeposit(i).TabIndex = i + 10
            txtDeposit(i).Visible = True

            If chkDeposit(i) Is Nothing Then
                chkDeposit(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkDeposit(i))
                chkDeposit(i).BackColor = System.Drawing.Color.White
                chkDeposit(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkDeposit(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkDeposit(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkDeposit(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkDeposit(i).Location = New System.Drawing.Point(300, 100 + (i * 30))
            chkDeposit(i).Name = fn.DepositCheckName() & i
            chkDeposit(i).TabIndex = i + 10
            chkDeposit(i).Visible = True
            ' Check boxes detach and then reattach on every call. RemoveHandler on a handler that
            ' is not attached does nothing, so each box ends with exactly one CheckedChanged
            ' subscription. Without the removal, every repeat call would add another, and
            ' RowValue_Changed would fire once more per toggle.
            RemoveHandler CType(chkDeposit(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed
            AddHandler CType(chkDeposit(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed

            If txtDepositLimit(i) Is Nothing Then
                txtDepositLimit(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtDepositLimit(i))
                CType(txtDepositLimit(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtDepositLimit(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtDepositLimit(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtDepositLimit(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtDepositLimit(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(83, 20)
                CType(txtDepositLimit(i), TextBox).TextAlign = HorizontalAlignment.Right
                ' Editable at creation, but the Enabled = False below is applied on every pass, so
                ' this only matters once the box is enabled again.
                CType(txtDepositLimit(i), System.Windows.Forms.TextBoxBase).ReadOnly = False
                CType(txtDepositLimit(i), System.Windows.Forms.TextBoxBase).MaxLength = 12
                AddHandler txtDepositLimit(i).KeyPress, AddressOf txtAmount_KeyPress
                AddHandler txtDepositLimit(i).KeyUp, AddressOf RowValue_Changed
            End If
            txtDepositLimit(i).Location = New System.Drawing.Point(350, 100 + (i * 30))
            txtDepositLimit(i).Name = fn.DepositLimitName() & i
            txtDepositLimit(i).TabIndex = i + 10
            txtDepositLimit(i).Visible = True
            ' Disabled unconditionally for every row, whether or not the row is later locked by a
            ' restricted name.
            txtDepositLimit(i).Enabled = False

            If chkDepositLimit(i) Is Nothing Then
                chkDepositLimit(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkDepositLimit(i))
                chkDepositLimit(i).BackColor = System.Drawing.Color.White
                chkDepositLimit(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkDepositLimit(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkDepositLimit(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkDepositLimit(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkDepositLimit(i).Location = New System.Drawing.Point(450, 100 + (i * 30))
            chkDepositLimit(i).Name = fn.DepositLimitCheckName() & i
            chkDepositLimit(i).TabIndex = i + 10
            chkDepositLimit(i).Visible = True
            RemoveHandler CType(chkDepositLimit(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed
            AddHandler CType(chkDepositLimit(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed

            If txtExposure(i) Is Nothing Then
                txtExposure(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtExposure(i))
                CType(txtExposure(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtExposure(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtExposure(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtExposure(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtExposure(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(83, 20)
                CType(txtExposure(i), TextBox).TextAlign = HorizontalAlignment.Right
                CType(txtExposure(i), System.Windows.Forms.TextBoxBase).MaxLength = 12
                AddHandler txtExposure(i).KeyPress, AddressOf txtAmount_KeyPress
                AddHandler txtExposure(i).KeyUp, AddressOf RowValue_Changed
            End If
            txtExposure(i).Location = New System.Drawing.Point(510, 100 + (i * 30))
            txtExposure(i).Name = fn.ExposureName() & i
            txtExposure(i).TabIndex = i + 10
            txtExposure(i).Visible = True

            If chkExposure(i) Is Nothing Then
                chkExposure(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkExposure(i))
                chkExposure(i).BackColor = System.Drawing.Color.White
                chkExposure(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkExposure(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkExposure(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkExposure(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkExposure(i).Location = New System.Drawing.Point(600, 100 + (i * 30))
            chkExposure(i).Name = fn.ExposureCheckName() & i
            chkExposure(i).TabIndex = i + 10
            chkExposure(i).Visible = True
            RemoveHandler CType(chkExposure(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed
            AddHandler CType(chkExposure(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed

            If txtTurnover(i) Is Nothing Then
                txtTurnover(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtTurnover(i))
                CType(txtTurnover(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtTurnover(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtTurnover(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtTurnover(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtTurnover(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(83, 20)
                CType(txtTurnover(i), TextBox).TextAlign = HorizontalAlignment.Right
                CType(txtTurnover(i), System.Windows.Forms.TextBoxBase).MaxLength = 12
                AddHandler txtTurnover(i).KeyPress, AddressOf txtAmount_KeyPress
                AddHandler txtTurnover(i).KeyUp, AddressOf RowValue_Changed
            End If
            txtTurnover(i).Location = New System.Drawing.Point(660, 100 + (i * 30))
            txtTurnover(i).Name = fn.TurnoverName() & i
            txtTurnover(i).TabIndex = i + 10
            txtTurnover(i).Visible = True

            If txtMultiplier(i) Is Nothing Then
                txtMultiplier(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtMultiplier(i))
                CType(txtMultiplier(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtMultiplier(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtMultiplier(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtMultiplier(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtMultiplier(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(txtMultiplier(i), TextBox).TextAlign = HorizontalAlignment.Right
                ' Multiplier and percent boxes are narrower, take at most 5 characters and filter
                ' keys through txtWholeNumber_KeyPress rather than the amount filter.
                CType(txtMultiplier(i), System.Windows.Forms.TextBoxBase).MaxLength = 5
                AddHandler txtMultiplier(i).KeyPress, AddressOf txtWholeNumber_KeyPress
                AddHandler txtMultiplier(i).KeyUp, AddressOf RowValue_Changed
            End If
            txtMultiplier(i).Location = New System.Drawing.Point(750, 100 + (i * 30))
            txtMultiplier(i).Name = fn.MultiplierName() & i
            txtMultiplier(i).TabIndex = i + 10
            txtMultiplier(i).Visible = True

            ' The level-id box is read-only and gets no key handlers, so it never raises
            ' RowValue_Changed. Its data is the packed string put in Tag further down.
            If txtLevelIds(i) Is Nothing Then
                txtLevelIds(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtLevelIds(i))
                CType(txtLevelIds(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtLevelIds(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtLevelIds(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtLevelIds(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtLevelIds(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(83, 20)
                CType(txtLevelIds(i), TextBox).TextAlign = HorizontalAlignment.Right
                CType(txtLevelIds(i), System.Windows.Forms.TextBoxBase).ReadOnly = True
                CType(txtLevelIds(i), System.Windows.Forms.TextBoxBase).MaxLength = 12
            End If
            txtLevelIds(i).Location = New System.Drawing.Point(800, 100 + (i * 30))
            txtLevelIds(i).Name = fn.LevelIdsName() & i
            txtLevelIds(i).TabIndex = i + 10
            txtLevelIds(i).Visible = True

            If chkOptionA(i) Is Nothing Then
                chkOptionA(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkOptionA(i))
                chkOptionA(i).BackColor = System.Drawing.Color.White
                chkOptionA(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkOptionA(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkOptionA(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkOptionA(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkOptionA(i).Location = New System.Drawing.Point(890, 100 + (i * 30))
            chkOptionA(i).Name = fn.OptionACheckName() & i
            chkOptionA(i).TabIndex = i + 10
            chkOptionA(i).Visible = True
            RemoveHandler CType(chkOptionA(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed
            AddHandler CType(chkOptionA(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed

            If chkOptionB(i) Is Nothing Then
                chkOptionB(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkOptionB(i))
                chkOptionB(i).BackColor = System.Drawing.Color.White
                chkOptionB(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkOptionB(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkOptionB(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkOptionB(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkOptionB(i).Location = New System.Drawing.Point(940, 100 + (i * 30))
            chkOptionB(i).Name = fn.OptionBCheckName() & i
            chkOptionB(i).TabIndex = i + 10
            chkOptionB(i).Visible = True
            RemoveHandler CType(chkOptionB(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed
            AddHandler CType(chkOptionB(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed

            If chkOptionC(i) Is Nothing Then
                chkOptionC(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkOptionC(i))
                chkOptionC(i).BackColor = System.Drawing.Color.White
                chkOptionC(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkOptionC(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkOptionC(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkOptionC(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkOptionC(i).Location = New System.Drawing.Point(980, 100 + (i * 30))
            chkOptionC(i).Name = fn.OptionCCheckName() & i
            chkOptionC(i).TabIndex = i + 10
            chkOptionC(i).Visible = True
            RemoveHandler CType(chkOptionC(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed
            AddHandler CType(chkOptionC(i), CheckBox).CheckedChanged, AddressOf RowValue_Changed

            If txtPercent(i) Is Nothing Then
                txtPercent(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtPercent(i))
                CType(txtPercent(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtPercent(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtPercent(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtPercent(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtPercent(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(txtPercent(i), TextBox).TextAlign = HorizontalAlignment.Right
                CType(txtPercent(i), System.Windows.Forms.TextBoxBase).MaxLength = 5
                CType(txtPercent(i), System.Windows.Forms.TextBoxBase).ReadOnly = False
                AddHandler txtPercent(i).KeyPress, AddressOf txtWholeNumber_KeyPress
                AddHandler txtPercent(i).KeyUp, AddressOf RowValue_Changed
            End If
            txtPercent(i).Location = New System.Drawing.Point(1020, 100 + (i * 30))
            txtPercent(i).Name = fn.PercentName() & i
            txtPercent(i).TabIndex = i + 10
            txtPercent(i).Visible = True

            If txtMaxAmount(i) Is Nothing Then
                txtMaxAmount(i) = New cmpTextbox(DesktopWidth)
                Me.Controls.Add(txtMaxAmount(i))
                CType(txtMaxAmount(i), System.Windows.Forms.TextBoxBase).BackColor = System.Drawing.Color.White
                CType(txtMaxAmount(i), System.Windows.Forms.TextBoxBase).BorderStyle = BorderStyle.FixedSingle
                txtMaxAmount(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(txtMaxAmount(i), System.Windows.Forms.TextBoxBase).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(txtMaxAmount(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(83, 20)
                CType(txtMaxAmount(i), TextBox).TextAlign = HorizontalAlignment.Right
                CType(txtMaxAmount(i), System.Windows.Forms.TextBoxBase).MaxLength = 12
                CType(txtMaxAmount(i), System.Windows.Forms.TextBoxBase).ReadOnly = False
                AddHandler txtMaxAmount(i).KeyPress, AddressOf txtAmount_KeyPress
                AddHandler txtMaxAmount(i).KeyUp, AddressOf RowValue_Changed
            End If
            ' Columns sit at fixed x positions from 200 to 1203; the last check box is 40 wide and
            ' so ends at x 1243.
            txtMaxAmount(i).Location = New System.Drawing.Point(1108, 100 + (i * 30))
            txtMaxAmount(i).Name = fn.MaxAmountName() & i
            txtMaxAmount(i).TabIndex = i + 10
            txtMaxAmount(i).Visible = True

            If chkApply(i) Is Nothing Then
                chkApply(i) = New cmpCheckbox(DesktopWidth)
                Me.Controls.Add(chkApply(i))
                chkApply(i).BackColor = System.Drawing.Color.White
                chkApply(i).Font = New System.Drawing.Font(fn.FontName(), 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                CType(chkApply(i), System.Windows.Forms.Control).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                CType(chkApply(i), System.Windows.Forms.Control).Size = New System.Drawing.Size(40, 20)
                CType(chkApply(i), System.Windows.Forms.CheckBox).TextAlign = System.Drawing.ContentAlignment.TopLeft
            End If
            chkApply(i).Location = New System.Drawing.Point(1203, 100 + (i * 30))
            chkApply(i).Name = fn.ApplyCheckName() & i
            chkApply(i).TabIndex = i + 10
            chkApply(i).Visible = True
            ' chkApply has no CheckedChanged handler and is unchecked on every call, so each
            ' refresh starts with all rows unticked without triggering RowValue_Changed.
            CType(chkApply(i), System.Windows.Forms.CheckBox).Checked = False

            Dim levelIdText As String = fn.EmptyText()

            ' Packs the level values into one string. A positive value is written followed by the
            ' separator, while a zero or negative value adds only the separator, so each value
            ' keeps its position. Example: {5, 0, 12} appends 5, sep, sep, 12, sep, giving one
            ' separator per value.
            For Each levelValue As Integer In levelValues
                If levelValue > 0 Then
                    levelIdText = levelIdText & levelValue & fn.ValueSeparator()
                Else
                    levelIdText = levelIdText & fn.ValueSeparator()
                End If
            Next
            ' Kept in Tag rather than Text, so the packed values are not displayed and the box's
            ' visible text is left unchanged.
            txtLevelIds(i).Tag = levelIdText
            ' Upper-cased and trimmed so the substring test below ignores case and outer spaces.
            levelName = UCase(levelName).Trim
            ' Restriction applies only when mAllowAll is not True. mRestrictedNames must not be
            ' Nothing here, since its Length is read.
            If Not mAllowAll = True Then
                If mRestrictedNames.Length > 0 Then
                    For Each restrictedName As String In mRestrictedNames
                        ' Entries that trim to the fn.EmptyText() value are skipped and can never
                        ' lock a row.
                        If restrictedName.Trim = fn.EmptyText() Then Continue For
                        ' Case-insensitive substring match. Restricted name "vip" locks a level
                        ' named "GOLD VIP", because IndexOf returns 5 there rather than -1.
                        If levelName.IndexOf(UCase(restrictedName)) <> -1 Then
                            ' ClearRowValue is run on the deposit and multiplier boxes, with
                            ' Nothing as its second argument, before the four boxes of this row
                            ' are disabled.
                            ClearRowValue(txtDeposit(i), Nothing)
                            ClearRowValue(txtMultiplier(i), Nothing)
                            txtLevelIds(i).Enabled = False
                            txtMultiplier(i).Enabled = False
                            txtDeposit(i).Enabled = False
                            txtDepositLimit(i).Enabled = False
                            ' The first match is enough; later restricted names are not checked
                            ' for this row.
                            Exit For
                        End If
                    Next
                End If
            End If
            ' Non-admins outside ADD_MODE get txtModeLocked(i) disabled; admins, and any user in
            ' ADD_MODE, leave it as it was. This method resizes txtModeLocked but never creates
            ' its controls, so the slot must already hold one whenever this branch runs, or a
            ' NullReferenceException follows.
            If Not mIsAdmin = True Then
                If Not mFormMode = Constants.General.ADD_MODE Then
                    txtModeLocked(i).Enabled = False
                End If
            End If
        Next

    End Sub
End Class

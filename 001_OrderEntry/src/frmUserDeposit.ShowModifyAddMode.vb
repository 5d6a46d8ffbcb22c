' Rebuilds the deposit form's grid of entry rows whenever the selected start or end deposit type
' changes. GoTo_ShowModifyAddMode first hides every existing row and asks GetDepositLevelDetails
' to fill a list of Int32 detail arrays. It then resizes sixteen parallel control arrays to that
' count and, for each detail, writes a label and creates or reuses fifteen text boxes and
' checkboxes at fixed columns. Each slot's controls are created once and kept in the form's arrays
' and Controls collection, so later calls only move, rename, clear and re-enable them. The last
' start and end types are saved in iBegDepType and iEndDepType, so a repeat call with the same
' pair leaves the grid as it is.
#Region "Option Statements"

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region "Imports"

Imports System.Web

Imports Constants.General
Imports Utilities
Imports CommonFunctions
Imports Constants
Imports GUI

#End Region

Partial Public Class frmUserDeposit
    Inherits cmpForm

#Region "Methods"
    ''' <summary>
    ''' Add / Modify or Delete mode formatting to be done here
    ''' </summary>
    ''' <param name="p_sDepositType"></param>
    ''' <param name="p_sEndDepositType"></param>
    ''' <remarks></remarks>
#Region "GoTo_ShowModifyAddMode"
    ''' <summary>
    ''' Takes a start and an end deposit type number, where zero means that side adds no rows unless
    ''' both are zero. A rebuild happens only when bEnableUpgrade is True and the pair differs from
    ''' the one saved by the last full run.
    ''' </summary>
    Private Sub GoTo_ShowModifyAddMode(ByVal p_sDepositType As Int32, ByVal p_sEndDepositType As Int32)
        ' Holds the current row's label text, built by concatenating exchange, depository, market
        ' and deposit type names.
        Dim l_sSubText As String
        ' Receives one Int32 array per row from GetDepositLevelDetails, and its Count sets the
        ' size of every control array below.
        Dim l_arrlstStocks As ArrayList = New ArrayList
        ' The current row's detail. As used below, element 0 indexes arrDepository, 1 is an
        ' exchange code, 2 a market code and 3 an index into arrDepositType.
        Dim l_arrDepositDeatail() As Int32
        ' Holds the pipe-joined copy of the detail that is stored in each row's deposit type box
        ' Tag.
        Dim l_strName As String = BLANK

        ' With bEnableUpgrade False the method changes nothing: not the grid, not the flag below,
        ' and not the saved start and end types.
        If bEnableUpgrade = False Then Return

        ' A pair equal to the one saved at the end of the last full run means the grid already
        ' shows these rows. Leaving here keeps typed values and checkbox states from being
        ' cleared.
        If p_sDepositType = iBegDepType And p_sEndDepositType = iEndDepType Then Exit Sub
        ' Set before the grid is rebuilt, and this method never resets it.
        bGettingIndependentDepositCaptureMsg = True

        'Clear the controls
        If arrLblMessage IsNot Nothing AndAlso arrLblMessage.Length > 0 Then
            ' Only slots whose label exists are touched. A label and its fifteen sibling controls
            ' are created in the same loop pass below, so a non-null label is taken to mean the
            ' whole row exists. Hiding comes before the resize because ReDim Preserve may shrink
            ' the arrays, which drops references to controls that remain on the form; once hidden
            ' here, those controls stay out of view.
            For c As Integer = 0 To arrLblMessage.Length - 1
                ' Only visibility changes here. Text, checked state, position and name are reset
                ' for each displayed row in the main loop.
                If arrLblMessage(c) IsNot Nothing Then

                    arrTextDepositType(c).Visible = False
                    arrLblMessage(c).Visible = False
                    arrTextDepositQty(c).Visible = False
                    arrTextDepositAmount(c).Visible = False
                    arrTextSerialNo(c).Visible = False
                    arrCheckDPhold(c).Visible = False
                    arrCheckDeleteMode(c).Visible = False
                    arrTextFolio(c).Visible = False
                    arrTextNoOfCerts(c).Visible = False
                    arrCheckDRMultiple(c).Visible = False
                    arrCheckSlipSignedbyOut(c).Visible = False
                    arrTextNameOfTheRegistree(c).Visible = False
                    arrCheckSlipProper(c).Visible = False
                    arrTextOtherRemarks(c).Visible = False
                    arrCheckIssuerNotified(c).Visible = False
                    arrCheckLetterOfConfirmation(c).Visible = False

                End If
            Next
        End If

        ' When both sides carry the same type above 4, the start level is fetched once, and the
        ' end level is added only for type 7. So 5 and 5 gives one call and 7 and 7 gives two. Any
        ' other pair fetches each side whose type is above zero: 2 and 3 gives two calls, 0 and 3
        ' gives one.
        If p_sDepositType > 4 And p_sDepositType = p_sEndDepositType Then

            ' get the details for the deposit level type
            GetDepositLevelDetails(iDepositLevel, p_sDepositType, l_arrlstStocks)

            ' get the details for the end deposit level type
            If p_sEndDepositType = 7 Then GetDepositLevelDetails(iEndDepositLevel, p_sEndDepositType, l_arrlstStocks)
        Else
            ' get the details for the deposit level type
            If p_sDepositType > 0 Then GetDepositLevelDetails(iDepositLevel, p_sDepositType, l_arrlstStocks)

            ' get the details for the end deposit level type
            If p_sEndDepositType > 0 Then GetDepositLevelDetails(iEndDepositLevel, p_sEndDepositType, l_arrlstStocks)

            ' Both types zero still make one call with level and type zero, so the grid can show
            ' rows in that case too. What comes back is decided by GetDepositLevelDetails.
            If p_sDepositType = 0 AndAlso p_sEndDepositType = 0 Then
                GetDepositLevelDetails(0, 0, l_arrlstStocks)
            End If
        End If

        ' Kept in a form field as well as setting the array size. With no entries, ReDim to index
        ' -1 leaves every array empty and the loop below does not run.
        iNoOfEndMsgDisplayed = l_arrlstStocks.Count

        ' Preserve keeps the controls already built for surviving slots, so a slot reused by a
        ' later call gets the same controls back, while new slots start as Nothing. All sixteen
        ' arrays are resized to the same length, so one index names one row across all of them.
        ReDim Preserve arrLblMessage(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextDepositType(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextDepositAmount(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextDepositQty(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextSerialNo(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckDeleteMode(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckDPhold(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextFolio(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextNoOfCerts(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckDRMultiple(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckSlipSignedbyOut(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextNameOfTheRegistree(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckSlipProper(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrTextOtherRemarks(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckIssuerNotified(iNoOfEndMsgDisplayed - 1)
        ReDim Preserve arrCheckLetterOfConfirmation(iNoOfEndMsgDisplayed - 1)
        ' Loop through the detail array and display teh entire deposit
        Dim iCounter As Int32 = 0
        ' Runs once per detail, since arrLblMessage now has exactly as many slots as the list has
        ' entries.
        For l_LoopIndex As Integer = 0 To arrLblMessage.Length - 1

            If l_LoopIndex <= iNoOfEndMsgDisplayed And l_LoopIndex < l_arrlstStocks.Count Then
                ' Each list entry must be an Int32 array, and an entry of any other type makes
                ' this cast throw.
                l_arrDepositDeatail = CType(l_arrlstStocks(l_LoopIndex), Int32())

                ' A row whose deposit type text equals PRODUCT_TYPE_MTF or PRODUCT_TYPE_PTST is
                ' dropped unless its market code maps to MKT_EQUITY. iCounter counts the drops so
                ' later rows close the gap: with row 1 dropped, row 2 is drawn at y = 225 + (2 -
                ' 1) * 30 = 255 instead of 285. A dropped slot reused from an earlier call keeps
                ' its controls hidden by the clearing loop.
                If (arrDepositType(l_arrDepositDeatail(3)) = PRODUCT_TYPE_MTF OrElse arrDepositType(l_arrDepositDeatail(3)) = PRODUCT_TYPE_PTST) AndAlso clsTradeMarket.GetMarketString(CStr(l_arrDepositDeatail(2))) <> MKT_EQUITY Then
                    iCounter = iCounter + 1
                    ' Skips everything else for this row: control setup, the Tag, and the enable
                    ' rules.
                    Continue For
                End If

                ' Reset for each row because the label text is built by appending to it.
                l_sSubText = BLANK

                ' The exchange name leads the label. The depository name follows only when start
                ' and end type are both 2, the exchange matches EX_ZALVITRO_VALUE or EX_NSE_VALUE, and
                ' a depository index is set.
                If l_arrDepositDeatail(1) > 0 Then
                    ' The exchange code is passed to GetExchangeString as its decimal string, so
                    ' code 3 is looked up as "3". Each appended part ends with SPACE so the next
                    ' part is separated from it.
                    l_sSubText = l_sSubText & clsTradeMarket.GetExchangeString(CStr(l_arrDepositDeatail(1))) & SPACE
                    If (p_sDepositType = 2 AndAlso p_sEndDepositType = 2) Then
                        If (l_arrDepositDeatail(1) = CDbl(EX_ZALVITRO_VALUE) OrElse l_arrDepositDeatail(1) = CDbl(EX_NSE_VALUE)) AndAlso l_arrDepositDeatail(0) > 0 Then
                            l_sSubText = l_sSubText & arrDepository(l_arrDepositDeatail(0)).Trim() & SPACE
                        End If
                    End If
                End If

                ' The market name follows the exchange and any depository part, looked up the same
                ' way from the code's decimal string.
                If l_arrDepositDeatail(2) > 0 Then
                    l_sSubText = l_sSubText & clsTradeMarket.GetMarketString(CStr(l_arrDepositDeatail(2))) & SPACE
                End If

                ' A type index of 0, or one at or past the end of arrDepositType, is left out. The
                ' type name is the last part and gets no trailing space.
                If l_arrDepositDeatail(3) > 0 And l_arrDepositDeatail(3) < arrDepositType.Length Then
                    l_sSubText = l_sSubText & arrDepositType(l_arrDepositDeatail(3))
                End If

                ' Nothing was appended because the exchange, market and type values were all zero
                ' or out of range. The label then falls back to the depository name, or to
                ' HOLDING_TYPE_BANK when the depository index is zero too, so a detail of all
                ' zeros reads HOLDING_TYPE_BANK.
                If l_sSubText = BLANK Then
                    If l_arrDepositDeatail(0) > 0 Then
                        l_sSubText = arrDepository(l_arrDepositDeatail(0)).Trim()
                    Else
                        l_sSubText = HOLDING_TYPE_BANK
                    End If
                End If

                ' Font, colour and size are set only when the label is first made. A reused label
                ' keeps them and only gets the position, name and text that follow.
                If arrLblMessage(l_LoopIndex) Is Nothing Then
                    ' Constructed with bthSelectedButton and added to the form's Controls before
                    ' styling. This method never removes it from Controls.
                    arrLblMessage(l_LoopIndex) = New cmpLabel(bthSelectedButton)
                    Me.Controls.Add(arrLblMessage(l_LoopIndex))
                    arrLblMessage(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrLblMessage(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(CByte(LABELFGCOLOUR_RED), CByte(LABELFGCOLOUR_GREEN), CByte(LABELFGCOLOUR_BLUE))
                    arrLblMessage(l_LoopIndex).Size = New System.Drawing.Size(180, 28)

                End If
                ' Each control type has a fixed column, at x 10, 200, 300, 350, 450, 510, 600,
                ' 660, 750, 800, 890, 940, 980, 1020, 1108 and 1203 in the order the blocks
                ' appear. y starts at 225 and steps 30 pixels per displayed row, with dropped rows
                ' taken off through iCounter.
                arrLblMessage(l_LoopIndex).Location = New System.Drawing.Point(10, 225 + ((l_LoopIndex - iCounter) * 30))
                ' Names come from the slot index on every call, so a reused control keeps the same
                ' name from one call to the next.
                arrLblMessage(l_LoopIndex).Name = "lblMessage" & l_LoopIndex
                arrLblMessage(l_LoopIndex).TabIndex = 0
                CType(arrLblMessage(l_LoopIndex), Windows.Forms.Label).Text = BLANK
                ' Shows the text as built. The uppercased copy made further down is used only for
                ' the blocked-name check.
                CType(arrLblMessage(l_LoopIndex), Windows.Forms.Label).Text = l_sSubText
                arrLblMessage(l_LoopIndex).Visible = True

                ' Event handlers are attached only when the box is created, so a reused box never
                ' gets a second KeyUp or KeyPress subscription.
                If arrTextDepositAmount(l_LoopIndex) Is Nothing Then
                    arrTextDepositAmount(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextDepositAmount(l_LoopIndex))
                    CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextDepositAmount(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(83, 20)

                    CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    ' Right-aligned with a 12-character limit, the same setup as most text boxes
                    ' here. The quantity and folio boxes use 5 instead.
                    CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 12
                    AddHandler arrTextDepositAmount(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                    AddHandler arrTextDepositAmount(l_LoopIndex).KeyPress, AddressOf TextKeyPress
                End If
                ' The amount box is the first input column, right of the 180-pixel-wide label.
                arrTextDepositAmount(l_LoopIndex).Location = New System.Drawing.Point(200, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextDepositAmount(l_LoopIndex).Name = "txtTextDepositType" & l_LoopIndex
                ' Every input control in a row gets TabIndex row + 10, so rows tab in slot order.
                ' This value does not set the order within one row.
                arrTextDepositAmount(l_LoopIndex).TabIndex = l_LoopIndex + 10
                ' Cleared on every rebuild, so a new type pair always starts with empty entry
                ' boxes.
                CType(arrTextDepositAmount(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK
                arrTextDepositAmount(l_LoopIndex).Visible = True

                If arrCheckDPhold(l_LoopIndex) Is Nothing Then
                    arrCheckDPhold(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckDPhold(l_LoopIndex))
                    arrCheckDPhold(l_LoopIndex).BackColor = Color.White
                    arrCheckDPhold(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckDPhold(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckDPhold(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckDPhold(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                    ' CheckedChanged goes to the same TextKeyUp handler the text boxes use. For
                    ' this box and the DR multiple box it is attached only when the box is
                    ' created.
                    AddHandler CType(arrCheckDPhold(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp

                End If
                arrCheckDPhold(l_LoopIndex).Location = New System.Drawing.Point(300, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckDPhold(l_LoopIndex).Name = "chkDeleteMode" & l_LoopIndex
                arrCheckDPhold(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckDPhold(l_LoopIndex).Visible = True
                ' The handler is already attached, so unchecking a box left checked by an earlier
                ' call raises CheckedChanged and runs TextKeyUp during the reset.
                CType(arrCheckDPhold(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                If arrTextSerialNo(l_LoopIndex) Is Nothing Then
                    ' Created editable, with ReadOnly False and KeyUp and KeyPress handlers, but
                    ' disabled below on every call.
                    arrTextSerialNo(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextSerialNo(l_LoopIndex))
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextSerialNo(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(83, 20)
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 12
                    CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).ReadOnly = False
                    AddHandler arrTextSerialNo(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                    AddHandler arrTextSerialNo(l_LoopIndex).KeyPress, AddressOf TextKeyPress
                End If
                arrTextSerialNo(l_LoopIndex).Location = New System.Drawing.Point(350, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextSerialNo(l_LoopIndex).Name = "txtDepositAmount" & l_LoopIndex
                arrTextSerialNo(l_LoopIndex).TabIndex = l_LoopIndex + 10

                arrTextSerialNo(l_LoopIndex).Visible = True
                CType(arrTextSerialNo(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK
                ' The serial box is shown but disabled in every row. Unlike the type, quantity and
                ' amount boxes, this method does not enable it again further down.
                arrTextSerialNo(l_LoopIndex).Enabled = False


                ' Created without a handler, because its CheckedChanged subscription is managed on
                ' every call below.
                If arrCheckSlipSignedbyOut(l_LoopIndex) Is Nothing Then
                    arrCheckSlipSignedbyOut(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckSlipSignedbyOut(l_LoopIndex))
                    arrCheckSlipSignedbyOut(l_LoopIndex).BackColor = Color.White
                    arrCheckSlipSignedbyOut(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckSlipSignedbyOut(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckSlipSignedbyOut(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckSlipSignedbyOut(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                End If
                arrCheckSlipSignedbyOut(l_LoopIndex).Location = New System.Drawing.Point(450, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckSlipSignedbyOut(l_LoopIndex).Name = "chkDPHold" & l_LoopIndex
                arrCheckSlipSignedbyOut(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckSlipSignedbyOut(l_LoopIndex).Visible = True
                ' Removing before adding leaves exactly one CheckedChanged subscription whether
                ' the box is new or reused, since RemoveHandler does nothing when the handler is
                ' not attached. The slip proper, issuer notified and letter of confirmation boxes
                ' use the same pair.
                RemoveHandler CType(arrCheckSlipSignedbyOut(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                AddHandler CType(arrCheckSlipSignedbyOut(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                ' The handler was attached just above, so clearing a box that was checked raises
                ' TextKeyUp.
                CType(arrCheckSlipSignedbyOut(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                ' Same 83 by 20 size and 12-character limit as the amount box, with KeyPress and
                ' KeyUp attached at creation.
                If arrTextNameOfTheRegistree(l_LoopIndex) Is Nothing Then
                    arrTextNameOfTheRegistree(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextNameOfTheRegistree(l_LoopIndex))
                    CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextNameOfTheRegistree(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(83, 20)
                    CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 12
                    AddHandler arrTextNameOfTheRegistree(l_LoopIndex).KeyPress, AddressOf TextKeyPress
                    AddHandler arrTextNameOfTheRegistree(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                End If
                ' This box's text is cleared here, as are the remarks box and the slip, issuer
                ' and confirmation checkboxes, so a reused control does not keep the value from
                ' its previous deposit.
                arrTextNameOfTheRegistree(l_LoopIndex).Location = New System.Drawing.Point(510, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextNameOfTheRegistree(l_LoopIndex).Name = "txtDepositQty" & l_LoopIndex
                arrTextNameOfTheRegistree(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrTextNameOfTheRegistree(l_LoopIndex).Visible = True
                CType(arrTextNameOfTheRegistree(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK

                ' Created without a handler, like the slip signed box, and wired with the
                ' remove-then-add pair after positioning.
                If arrCheckSlipProper(l_LoopIndex) Is Nothing Then
                    arrCheckSlipProper(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckSlipProper(l_LoopIndex))
                    arrCheckSlipProper(l_LoopIndex).BackColor = Color.White
                    arrCheckSlipProper(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckSlipProper(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckSlipProper(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckSlipProper(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                End If
                arrCheckSlipProper(l_LoopIndex).Location = New System.Drawing.Point(600, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckSlipProper(l_LoopIndex).Name = "chkDRMultiple" & l_LoopIndex
                arrCheckSlipProper(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckSlipProper(l_LoopIndex).Visible = True
                RemoveHandler CType(arrCheckSlipProper(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                AddHandler CType(arrCheckSlipProper(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                ' Unchecking a previously checked box here runs TextKeyUp through the handler just
                ' re-attached.
                CType(arrCheckSlipProper(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                ' Built the same way as the registree box: 83 pixels wide, 12 characters,
                ' TextKeyPress and TextKeyUp.
                If arrTextOtherRemarks(l_LoopIndex) Is Nothing Then
                    arrTextOtherRemarks(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextOtherRemarks(l_LoopIndex))
                    CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextOtherRemarks(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(83, 20)
                    CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 12
                    AddHandler arrTextOtherRemarks(l_LoopIndex).KeyPress, AddressOf TextKeyPress
                    AddHandler arrTextOtherRemarks(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                End If
                arrTextOtherRemarks(l_LoopIndex).Location = New System.Drawing.Point(660, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextOtherRemarks(l_LoopIndex).Name = "txtSerialNo" & l_LoopIndex
                arrTextOtherRemarks(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrTextOtherRemarks(l_LoopIndex).Visible = True
                CType(arrTextOtherRemarks(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK

                ' Narrower than the other text boxes at 40 pixels.
                If arrTextDepositQty(l_LoopIndex) Is Nothing Then
                    arrTextDepositQty(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextDepositQty(l_LoopIndex))
                    CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextDepositQty(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(40, 20)
                    CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    ' The quantity box takes at most 5 characters, and its KeyPress goes to
                    ' NumberKeyPress rather than TextKeyPress.
                    CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 5
                    AddHandler arrTextDepositQty(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                    AddHandler arrTextDepositQty(l_LoopIndex).KeyPress, AddressOf NumberKeyPress
                End If
                arrTextDepositQty(l_LoopIndex).Location = New System.Drawing.Point(750, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextDepositQty(l_LoopIndex).Name = "txtFolio" & l_LoopIndex
                arrTextDepositQty(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrTextDepositQty(l_LoopIndex).Visible = True
                ' Cleared before the enable rules below run, so a row that gets blocked shows an
                ' empty quantity.
                CType(arrTextDepositQty(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK

                ' Built like the other 83-pixel text boxes, but made read-only when created.
                If arrTextDepositType(l_LoopIndex) Is Nothing Then
                    arrTextDepositType(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextDepositType(l_LoopIndex))
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextDepositType(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(83, 20)
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 12
                    ' The user cannot type into this box. It carries the row's detail in its Tag,
                    ' which is set further down.
                    CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).ReadOnly = True
                    AddHandler arrTextDepositType(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                    AddHandler arrTextDepositType(l_LoopIndex).KeyPress, AddressOf TextKeyPress
                End If
                arrTextDepositType(l_LoopIndex).Location = New System.Drawing.Point(800, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextDepositType(l_LoopIndex).Name = "txtDepositQty" & l_LoopIndex
                arrTextDepositType(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrTextDepositType(l_LoopIndex).Visible = True
                CType(arrTextDepositType(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK

                ' Its CheckedChanged handler is attached only here at creation, as for the DP hold
                ' box.
                If arrCheckDRMultiple(l_LoopIndex) Is Nothing Then
                    arrCheckDRMultiple(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckDRMultiple(l_LoopIndex))
                    arrCheckDRMultiple(l_LoopIndex).BackColor = Color.White
                    arrCheckDRMultiple(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckDRMultiple(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckDRMultiple(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckDRMultiple(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                    AddHandler CType(arrCheckDRMultiple(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                End If
                arrCheckDRMultiple(l_LoopIndex).Location = New System.Drawing.Point(890, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckDRMultiple(l_LoopIndex).Name = "txtNoOfCerts" & l_LoopIndex
                arrCheckDRMultiple(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckDRMultiple(l_LoopIndex).Visible = True
                ' Unchecking a box that was checked raises TextKeyUp through the handler attached
                ' at creation.
                CType(arrCheckDRMultiple(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                ' Created without a handler, because it is wired with the remove-then-add pair
                ' after positioning.
                If arrCheckIssuerNotified(l_LoopIndex) Is Nothing Then
                    arrCheckIssuerNotified(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckIssuerNotified(l_LoopIndex))
                    arrCheckIssuerNotified(l_LoopIndex).BackColor = Color.White
                    arrCheckIssuerNotified(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckIssuerNotified(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckIssuerNotified(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckIssuerNotified(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                End If
                arrCheckIssuerNotified(l_LoopIndex).Location = New System.Drawing.Point(940, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckIssuerNotified(l_LoopIndex).Name = "txtDateOfCertificates" & l_LoopIndex
                arrCheckIssuerNotified(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckIssuerNotified(l_LoopIndex).Visible = True
                RemoveHandler CType(arrCheckIssuerNotified(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                AddHandler CType(arrCheckIssuerNotified(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                ' Unchecking here can run TextKeyUp, since the handler was re-attached just above.
                CType(arrCheckIssuerNotified(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                ' Another checkbox wired with the remove-then-add pair on each call, rather than
                ' at creation.
                If arrCheckLetterOfConfirmation(l_LoopIndex) Is Nothing Then
                    arrCheckLetterOfConfirmation(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckLetterOfConfirmation(l_LoopIndex))
                    arrCheckLetterOfConfirmation(l_LoopIndex).BackColor = Color.White
                    arrCheckLetterOfConfirmation(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckLetterOfConfirmation(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckLetterOfConfirmation(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckLetterOfConfirmation(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                End If
                arrCheckLetterOfConfirmation(l_LoopIndex).Location = New System.Drawing.Point(980, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckLetterOfConfirmation(l_LoopIndex).Name = "chkSlipSignedbyOut" & l_LoopIndex
                arrCheckLetterOfConfirmation(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckLetterOfConfirmation(l_LoopIndex).Visible = True
                RemoveHandler CType(arrCheckLetterOfConfirmation(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                AddHandler CType(arrCheckLetterOfConfirmation(l_LoopIndex), Windows.Forms.CheckBox).CheckedChanged, AddressOf TextKeyUp
                ' Unchecking here can run TextKeyUp, since the handler was re-attached just above.
                CType(arrCheckLetterOfConfirmation(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                ' Like the quantity box, limited to 5 characters and filtered by NumberKeyPress.
                If arrTextFolio(l_LoopIndex) Is Nothing Then
                    arrTextFolio(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextFolio(l_LoopIndex))
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextFolio(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(40, 20)
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 5
                    CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).ReadOnly = False
                    AddHandler arrTextFolio(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                    AddHandler arrTextFolio(l_LoopIndex).KeyPress, AddressOf NumberKeyPress

                End If
                arrTextFolio(l_LoopIndex).Location = New System.Drawing.Point(1020, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextFolio(l_LoopIndex).Name = "txtNameOfTheRegistree" & l_LoopIndex
                arrTextFolio(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrTextFolio(l_LoopIndex).Visible = True
                CType(arrTextFolio(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK

                ' KeyPress on this box runs both TextKeyPress and ValidateKeyPress, in the order
                ' they are attached.
                If arrTextNoOfCerts(l_LoopIndex) Is Nothing Then
                    arrTextNoOfCerts(l_LoopIndex) = New cmpTextbox(bthSelectedButton)
                    Me.Controls.Add(arrTextNoOfCerts(l_LoopIndex))
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).BackColor = Color.White
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).BorderStyle = BorderStyle.FixedSingle
                    arrTextNoOfCerts(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).Size = New System.Drawing.Size(83, 20)
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).TextAlign = HorizontalAlignment.Right
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).MaxLength = 12
                    CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).ReadOnly = False
                    AddHandler arrTextNoOfCerts(l_LoopIndex).KeyUp, AddressOf TextKeyUp
                    AddHandler arrTextNoOfCerts(l_LoopIndex).KeyPress, AddressOf TextKeyPress
                    AddHandler arrTextNoOfCerts(l_LoopIndex).KeyPress, AddressOf ValidateKeyPress
                End If
                arrTextNoOfCerts(l_LoopIndex).Location = New System.Drawing.Point(1108, 225 + ((l_LoopIndex - iCounter) * 30))
                arrTextNoOfCerts(l_LoopIndex).Name = "txtOtherRemarks" & l_LoopIndex
                arrTextNoOfCerts(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrTextNoOfCerts(l_LoopIndex).Visible = True
                CType(arrTextNoOfCerts(l_LoopIndex), Windows.Forms.TextBox).Text = BLANK

                ' This checkbox gets no CheckedChanged handler here, so resetting it to unchecked
                ' runs no code from this method.
                If arrCheckDeleteMode(l_LoopIndex) Is Nothing Then
                    arrCheckDeleteMode(l_LoopIndex) = New cmpCheckbox(bthSelectedButton)
                    Me.Controls.Add(arrCheckDeleteMode(l_LoopIndex))
                    arrCheckDeleteMode(l_LoopIndex).BackColor = Color.White
                    arrCheckDeleteMode(l_LoopIndex).Font = New System.Drawing.Font(System.Drawing.SystemFonts.MessageBoxFont.Name, 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    arrCheckDeleteMode(l_LoopIndex).ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                    arrCheckDeleteMode(l_LoopIndex).Size = New System.Drawing.Size(40, 20)
                    CType(arrCheckDeleteMode(l_LoopIndex), Windows.Forms.CheckBox).TextAlign = ContentAlignment.TopLeft
                End If
                arrCheckDeleteMode(l_LoopIndex).Location = New System.Drawing.Point(1203, 225 + ((l_LoopIndex - iCounter) * 30))
                arrCheckDeleteMode(l_LoopIndex).Name = "chkIssuerNotified" & l_LoopIndex
                arrCheckDeleteMode(l_LoopIndex).TabIndex = l_LoopIndex + 10
                arrCheckDeleteMode(l_LoopIndex).Visible = True
                CType(arrCheckDeleteMode(l_LoopIndex), Windows.Forms.CheckBox).Checked = False

                ' Writes each detail element followed by Pipe, leaving a field empty when the
                ' element is zero or negative. For the detail 0, 3, 1, 2 the steps give "|",
                ' "|3|", "|3|1|" and "|3|1|2|". The number of fields equals the length of the
                ' detail array.
                l_strName = BLANK
                For Each iVal As Int32 In l_arrDepositDeatail
                    If iVal > 0 Then
                        l_strName = l_strName & CStr(iVal) & Pipe
                    Else
                        l_strName += Pipe
                    End If
                Next
                ' The Tag is the only copy of a row's detail that outlives this call, since the
                ' list is local.
                arrTextDepositType(l_LoopIndex).Tag = l_strName

                ' Uppercased and trimmed so the match below ignores case, with each list entry
                ' uppercased as well.
                l_sSubText = UCase(l_sSubText).Trim()
                ' Re-enabled first, so every rebuild starts each row's type, quantity and amount
                ' boxes enabled and then applies the restrictions afresh.
                arrTextDepositType(l_LoopIndex).Enabled = True
                arrTextDepositQty(l_LoopIndex).Enabled = True
                arrTextDepositAmount(l_LoopIndex).Enabled = True

                ' The blocked-name check runs only when bLoadComboFromDB is False. An entry
                ' matches when it occurs anywhere in the uppercased label, so an entry contained
                ' in several names blocks all of those rows.
                If bLoadComboFromDB = False Then
                    If sSellDematNotAllowedArr.Length > 0 Then
                        For Each s As String In sSellDematNotAllowedArr
                            ' Blank entries are skipped rather than compared.
                            If s.Trim <> BLANK Then
                                If l_sSubText.IndexOf(UCase(s)) <> -1 Then
                                    ' TextKeyUp is called directly for the amount and quantity
                                    ' boxes, with no event arguments and before they are disabled.
                                    ' Because of the Exit For below, this happens once per row.
                                    TextKeyUp(arrTextDepositAmount(l_LoopIndex), Nothing)
                                    TextKeyUp(arrTextDepositQty(l_LoopIndex), Nothing)
                                    ' Enabled is set back to True for each row before this check,
                                    ' so a reused control disabled here is enabled again when a
                                    ' later call gives its slot an allowed deposit.
                                    arrTextDepositType(l_LoopIndex).Enabled = False
                                    ' Also disables the serial box, which is already disabled
                                    ' above, and the type box, which is read-only anyway.
                                    arrTextDepositQty(l_LoopIndex).Enabled = False
                                    arrTextDepositAmount(l_LoopIndex).Enabled = False
                                    arrTextSerialNo(l_LoopIndex).Enabled = False
                                    ' One match is enough, and the remaining entries are not
                                    ' checked for this row.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
                ' Runs after the blocked-name check. Outside ADD_MODE with bEnableUpgradeDeposit
                ' False, the amount box ends disabled even in rows that passed that check.
                If bEnableUpgradeDeposit = False Then
                    If sStrAddMode <> ADD_MODE Then
                        arrTextDepositAmount(l_LoopIndex).Enabled = False
                    End If
                End If


            Else
                If l_LoopIndex <> 0 Then
                    arrTextDepositType(l_LoopIndex).Visible = False
                    arrLblMessage(l_LoopIndex).Visible = False
                    arrTextDepositQty(l_LoopIndex).Visible = False
                    arrTextDepositAmount(l_LoopIndex).Visible = False
                    arrTextSerialNo(l_LoopIndex).Visible = False
                    arrCheckDPhold(l_LoopIndex).Visible = False
                    arrCheckDeleteMode(l_LoopIndex).Visible = False
                    arrTextFolio(l_LoopIndex).Visible = False
                    arrTextNoOfCerts(l_LoopIndex).Visible = False
                    arrCheckDRMultiple(l_LoopIndex).Visible = False
                    arrCheckSlipSignedbyOut(l_LoopIndex).Visible = False
                    arrTextNameOfTheRegistree(l_LoopIndex).Visible = False
                    arrCheckSlipProper(l_LoopIndex).Visible = False
                    arrTextOtherRemarks(l_LoopIndex).Visible = False
                    arrCheckIssuerNotified(l_LoopIndex).Visible = False
                    arrCheckLetterOfConfirmation(l_LoopIndex).Visible = False

                End If
            End If
        Next
        ' Saved only after a full rebuild, so the early-exit check at the top compares against the
        ' last pair actually drawn. The return on bEnableUpgrade False leaves the previous pair in
        ' place.
        iEndDepType = p_sEndDepositType
        iBegDepType = p_sDepositType

    End Sub
#End Region
#End Region

End Class

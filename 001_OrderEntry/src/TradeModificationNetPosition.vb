Imports Constants.General
Imports Utilities

Public Class frmTradeModificationNetPosition
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // PRIVATE VARIABLES
    Private mintMaxQuantity As Integer
    Private mCharIntradayDeliveryFlag As Char
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // PUBLIC EVENTS
    Public Event TradeModication(ByVal pobjPartialTradeModification As PartialTradeModification)
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // CONSTRUCTOR
    ' // Add any initialization after the InitializeComponent() call.
    Public Sub New(ByVal pintMaxQuantity As Integer, ByVal pstrIntradayDeliveryFlag As String)
        MyBase.New()
        InitializeComponent()
        mintMaxQuantity = pintMaxQuantity
        ' The maximum is only displayed here; this form does not compare it with the entered
        ' quantity.
        lblMaxQuantityValue.Text = mintMaxQuantity
        ' Only the first character of the flag string is stored, and that character is what gets
        ' reported back as the product type.
        mCharIntradayDeliveryFlag = pstrIntradayDeliveryFlag
        ' If the flag matches none of these values the product combo stays empty, and OK will then
        ' refuse to close the form.
        If (pstrIntradayDeliveryFlag = ORDER_TYPE_INTRADAY_VALUE) Then
            cboIntradayDelivery.Text = ORDER_TYPE_INTRADAY
        ElseIf (pstrIntradayDeliveryFlag = ORDER_TYPE_DELIVERY_VALUE) Then
            cboIntradayDelivery.Text = ORDER_TYPE_DELIVERY
        ElseIf (pstrIntradayDeliveryFlag = PRODUCT_TYPE_MTF_VALUE) Then
            cboIntradayDelivery.Text = PRODUCT_TYPE_MTF
        ElseIf (pstrIntradayDeliveryFlag = PRODUCT_TYPE_PTST_VALUE) Then
            cboIntradayDelivery.Text = PRODUCT_TYPE_PTST
        End If
        cboBuySell.SelectedIndex = 0
    End Sub
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // EVENT HANDLER : On From Load
    ' // Purpose : Attaches Key press event handler to the Text box control
    Private Sub frmTradeModificationNetPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AddHandler txtQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // EVENT HANDLER : If cancel button is clicked
    ' // Purpose : Sets the text box value as -1, that is used in the parent form to identify whether the order is cancelled or not
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' -1 tells the parent the change was cancelled. The Closing handler still runs and raises
        ' the event with this value.
        txtQty.Text = -1
        Me.Close()
    End Sub
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // EVENT HANDLER : If OK button is clicked
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If String.IsNullOrWhiteSpace(cboIntradayDelivery.Text) Then
            Dim strInformation As String = "Intraday/Delivery must be selected before modifying."
            CommonDialog.MyMessage.Show(strInformation, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.diError)
            Exit Sub
        Else
            If String.IsNullOrWhiteSpace(cboBuySell.Text) Then
                Dim strInformation As String = "Buy/Sell must be selected before modifying."
                CommonDialog.MyMessage.Show(strInformation, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.diError)
                Exit Sub
            Else
                Me.Close()
            End If
        End If
    End Sub
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // EVENT HANDLER : Form Closing
    ' // Purpose : Sets the text box value as 0, if nothing is entred, and returns control to parent form
    ' // Values will be parsed an returned through the modified order object
    Private Sub frmTradeModificationNetPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' An empty quantity is reported as 0.
        If (txtQty.Text.Trim.Length = 0) Then
            txtQty.Text = 0
        End If
        Dim lintBuySellIndicator As Int16
        ' Trimmed, case-insensitive match. If the text matches neither side, the indicator keeps
        ' its default of 0.
        If (cboBuySell.Text.Trim.ToUpper = BUY.ToUpper) Then
            lintBuySellIndicator = BUY_VALUE
        ElseIf (cboBuySell.Text.Trim.ToUpper = SELL.ToUpper) Then
            lintBuySellIndicator = SELL_VALUE
        End If

        Dim objModifiedtrade As PartialTradeModification = New PartialTradeModification
        ' Text that is not numeric or is outside the Integer range is reported as 0, like an empty quantity.
        Dim lintModifiedQty As Integer = 0
        Try
            lintModifiedQty = CInt(txtQty.Text)
        Catch ex As InvalidCastException
        Catch ex As OverflowException
        End Try
        objModifiedtrade.ModifiedQty = lintModifiedQty
        objModifiedtrade.BuySellIndicator = lintBuySellIndicator
        objModifiedtrade.IntrdayDeliver = mCharIntradayDeliveryFlag
        ' Raised on every close, including Cancel and Escape, so subscribers must check for -1.
        RaiseEvent TradeModication(objModifiedtrade)

    End Sub
    ' //----------------------------------------------------------------------------------------------------------------------
End Class
''' <summary>
''' Carries the quantity, side and product flag from the dialog to the subscriber of
''' TradeModication.
''' </summary>
Public Class PartialTradeModification
    ' //----------------------------------------------------------------------------------------------------------------------
    ' // PUBLIC PROPERTIES
    Public Property ModifiedQty() As Integer
    Public Property BuySellIndicator() As Int16
    Public Property IntrdayDeliver() As Char
End Class

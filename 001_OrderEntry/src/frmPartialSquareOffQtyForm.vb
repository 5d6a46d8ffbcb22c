Imports System.ComponentModel

Public Class frmPartialSquareOffQtyForm
    Inherits GUI.cmpForm


    Private intCFAvailableForSquaringOff As Integer
    Private blnQtyAccepted As Boolean
    ''' <summary>
    ''' Raised from Closing on every close: -1 means cancelled, otherwise the accepted quantity.
    ''' </summary>
    Public Event QtySelected(ByVal pintSelectedQty As Int32)

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal pintCFQty As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Me.intCFAvailableForSquaringOff = Math.Abs(pintCFQty)
        lblDecleration.Text = lblDecleration.Text & Me.intCFAvailableForSquaringOff
    End Sub

    Private Sub frmPartialSquareOffQtyForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        AddHandler txtQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If txtQty.Text.Trim.Length = 0 Then
            txtQty.Text = 0
        End If
        ' The dialog stays open unless the entry is between 1 and the available quantity. For
        ' example, with 50 available, 60 and 0 are rejected and 30 closes it.
        If CDbl(txtQty.Text) > Me.intCFAvailableForSquaringOff Then
            CommonDialog.MyMessage.Show(GlobalMembers.strQtySholdBeLess & vbNewLine & Me.intCFAvailableForSquaringOff, GlobalMembers.THEMES, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        ElseIf CDbl(txtQty.Text) = 0 Then
            CommonDialog.MyMessage.Show(GlobalMembers.strQtySholdBeGreater, GlobalMembers.THEMES, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        Else
            Me.blnQtyAccepted = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closing raises QtySelected with the box text, so -1 tells the subscriber nothing was
        ' chosen.
        txtQty.Text = -1
        Me.Close()
    End Sub

    Private Sub frmPartialSquareOffQtyForm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' An empty box never reaches CInt, and any entry not accepted through OK is reported as -1.
        If txtQty.Text.Trim.Length = 0 Then
            txtQty.Text = 0
        End If
        If Not Me.blnQtyAccepted Then
            txtQty.Text = -1
        End If
        RaiseEvent QtySelected(CInt(txtQty.Text))
    End Sub

End Class

''' <summary>
''' Shows a comma-separated list of server addresses in a list box so the user can reorder them,
''' then hands the new order back through SelectedIp. The constructor splits the input into items,
''' and Load selects the first item and stores it in _selectedIp. Up and Down swap the selected item
''' with its neighbour, and the SelectedIndexChanged handler hides whichever button would step past
''' either end of the list. Save rejoins every item in its current order into _selectedIp and
''' returns OK, while Cancel returns Cancel and leaves _selectedIp as it was.
''' </summary>
Public Class frmSortIPs
    Inherits GUI.cmpForm
    ''' <summary>Joins the addresses of the list in the order the user left them.</summary>
    Private Const SEPERATOR_COMMA_SYVELIA As String = ","

    Private Sub New()
    End Sub

    Public Sub New(ByVal pstrListOfServerIps As String)

        'This call is required by the designer.
        InitializeComponent()
        ' Only the whole string is trimmed, so for "A, B" the second item keeps its leading space,
        ' and an empty input still gives one empty item.
        Dim strServerIpsList As String() = pstrListOfServerIps.Trim().Split(","c)
        Me.lbxIPs.Items.AddRange(strServerIpsList)

    End Sub

    ''' <summary>
    ''' Holds the first address after Load and the full reordered comma-joined list after Save.
    ''' </summary>
    Private _selectedIp As String
    Public ReadOnly Property SelectedIp() As String
        Get
            Return _selectedIp
        End Get
    End Property
    Private Sub frmSortIPs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Me.lbxIPs.Items.Count >= 2 Then
            Me.btnUp.Visible = True
            Me.btnDown.Visible = True
        End If
        If Me.lbxIPs.Items.Count > 0 Then

            ' Selecting index 0 raises SelectedIndexChanged, which hides Up and, for a one-item
            ' list, also hides Down.
            Me.lbxIPs.SelectedIndex = 0
            Me._selectedIp = CStr(Me.lbxIPs.SelectedItem)
        End If


    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If Me.lbxIPs.Items.Count > 0 Then

            ' The target index is saved before the swap, since both swap lines address slots
            ' relative to the current selection.
            Dim intSelectedIndex As Integer = Me.lbxIPs.SelectedIndex - 1
            Dim selStr As String = Convert.ToString(Me.lbxIPs.SelectedItem)
            ' For A,B,C with C selected (index 2), slot 2 becomes B and slot 1 becomes C, then the
            ' selection moves to 1, giving A,C,B.
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex) = Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex - 1)
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex - 1) = selStr
            Me.lbxIPs.SelectedIndex = intSelectedIndex
        End If

    End Sub


    Private Sub lbxIPs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxIPs.SelectedIndexChanged
        Me.btnUp.Visible = True
        Me.btnDown.Visible = True
        ' An item at either end cannot move further that way, so its button is hidden.
        If Me.lbxIPs.SelectedIndex = Me.lbxIPs.Items.Count - 1 Then

            Me.btnDown.Visible = False
        End If
        If Me.lbxIPs.SelectedIndex = 0 Then

            Me.btnUp.Visible = False
        End If

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If Me.lbxIPs.SelectedIndex < Me.lbxIPs.Items.Count Then

            Dim intSelectedIndex As Integer = Me.lbxIPs.SelectedIndex + 1
            Dim selStr As String = Convert.ToString(Me.lbxIPs.SelectedItem)
            ' For A,B,C with A selected, slot 0 becomes B and slot 1 becomes A, giving B,A,C with
            ' the selection on 1.
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex) = Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex + 1)
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex + 1) = selStr
            Me.lbxIPs.SelectedIndex = intSelectedIndex
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objBuiler As New System.Text.StringBuilder
        For intCount As Integer = 0 To Me.lbxIPs.Items.Count - 1
            ' A separator goes only between items, so A,B becomes "A,B" with no trailing comma.
            If intCount > 0 Then objBuiler.Append(SEPERATOR_COMMA_SYVELIA)
            objBuiler.Append(Convert.ToString(Me.lbxIPs.Items(intCount)))
        Next
        Me._selectedIp = objBuiler.ToString
        ' Setting DialogResult on a modal form closes it, so no Close call is needed here.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

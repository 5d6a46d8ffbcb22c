Imports System.Drawing
Imports System.Windows.Forms
Imports GUI
Imports Utilities
Imports Utilities.UtilitiesHelper

Namespace LoginBackOfficeIdControl

    ''' <summary>
    ''' The client (back-office id) box of the order, report and settings screens: a combo that
    ''' lists the signed-in user's sub-users by back-office id. A typed id or login id is matched
    ''' against them; the matched user's back-office id, login id and user id are read through the
    ''' SubUser* members, and text that matches no user comes back as it was typed.
    ''' </summary>
    Public Class BackOffice
        Inherits cmpUserControl

#Region "Settings shared by every client box"
        ''' <summary>The account prefix of the reports, put into their account filters.</summary>
        Public Shared AccountPrefix As String = String.Empty
        ''' <summary>True when the signed-in user trades as a direct market access user.</summary>
        Public Shared IS_DMA As Boolean
        Public Shared TotalUserCount As Long
        Public Shared AllowedMaxUsers As Long
        ''' <summary>Milliseconds between the last key typed and the search; 0 searches at once.</summary>
        Public Shared UserSearchDelay As Integer
        ''' <summary>The exchange's account prefix shown before the id on the order screens.</summary>
        Public Shared OrderEntryAccountPrefix As String = String.Empty
        Public Shared ShowOrderEntryAccountPrfix As Boolean
        Public Shared IVRS_Configured As Boolean
        Public Shared IVRS_LoginId As String = String.Empty
#End Region

        ''' <summary>Raised when the matched user changes.</summary>
        Public Event BackOfficeIdChanged()
        ''' <summary>Raised when a user is picked from the list or matched from the text.</summary>
        Public Event cboBackofficeSelectedIndexChanged()

        Private WithEvents cboBackOffice As New cmpCombobox()
        Private ReadOnly lblPrefix As New Label()
        Private WithEvents tmrSearch As New Timer()

        Private mobjLoginDetails As UtilityLoginDetails
        Private mstrBackOfficeIds() As String = New String() {}
        Private mstrLoginIds() As String = New String() {}
        Private mstrUserIds() As String = New String() {}
        Private mintMatched As Integer = -1
        Private mblnFilling As Boolean
        Private mblnShowAccountPrefix As Boolean

        Public Property SearchInstitutionalClientsOnly As Boolean
        ''' <summary>Set by the screens' designers; the box checks no instrument.</summary>
        Public Property CheckInstrumentFlag As Boolean
        ''' <summary>The broker chosen on a direct market access order screen.</summary>
        Public Property CurrentDMA_Broker As String
        ''' <summary>True puts a blank first entry in the list.</summary>
        Public Property BlankAllowInCombo As Boolean

        Private mblnInOrderEntryPanel As Boolean
        ''' <summary>True on an order screen, where the exchange's order entry account prefix is shown.</summary>
        Public Property IS_INOrderEntryPanel As Boolean
            Get
                Return mblnInOrderEntryPanel
            End Get
            Set(ByVal value As Boolean)
                mblnInOrderEntryPanel = value
                ShowPrefix()
            End Set
        End Property

        Public Sub New()
            lblPrefix.AutoSize = True
            lblPrefix.Dock = DockStyle.Left
            lblPrefix.Visible = False
            cboBackOffice.Dock = DockStyle.Fill
            cboBackOffice.DropDownStyle = ComboBoxStyle.DropDown
            cboBackOffice.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            cboBackOffice.AutoCompleteSource = AutoCompleteSource.ListItems
            Controls.Add(cboBackOffice)
            Controls.Add(lblPrefix)
            Size = New Size(150, 21)
        End Sub

        ''' <summary>The signed-in user, whose sub-users the box lists.</summary>
        Public Property LoginDetails() As UtilityLoginDetails
            Get
                Return mobjLoginDetails
            End Get
            Set(ByVal value As UtilityLoginDetails)
                mobjLoginDetails = value
                FillUsers()
            End Set
        End Property

        Public Property ShowAccountPrefix() As Boolean
            Get
                Return mblnShowAccountPrefix
            End Get
            Set(ByVal value As Boolean)
                mblnShowAccountPrefix = value
                ShowPrefix()
            End Set
        End Property

        ''' <summary>The text in the box.</summary>
        Public ReadOnly Property MyTextData() As String
            Get
                Return cboBackOffice.Text
            End Get
        End Property

        ''' <summary>The matched user's list entry, empty when no user matches.</summary>
        Public ReadOnly Property SubUserDetail() As String
            Get
                If mintMatched < 0 Then Return String.Empty
                Return mstrBackOfficeIds(mintMatched)
            End Get
        End Property

        Public ReadOnly Property SubUserBackOfficeId() As String
            Get
                If mintMatched < 0 Then Return cboBackOffice.Text
                Return mstrBackOfficeIds(mintMatched)
            End Get
        End Property

        Public ReadOnly Property SubUserLoginId() As String
            Get
                If mintMatched < 0 Then Return cboBackOffice.Text
                Return mstrLoginIds(mintMatched)
            End Get
        End Property

        ''' <summary>The matched user's id, 0 when no user matches.</summary>
        Public ReadOnly Property SubSelectedUserID() As Long
            Get
                If mintMatched < 0 Then Return 0
                Return CLng(Val(mstrUserIds(mintMatched)))
            End Get
        End Property

        ''' <summary>The matched user's id; setting it shows that user.</summary>
        Public Property UserId() As Long
            Get
                Return SubSelectedUserID
            End Get
            Set(ByVal value As Long)
                If value = 0 Then Return
                Dim lintIndex As Integer = Array.IndexOf(mstrUserIds, CStr(value))
                If lintIndex >= 0 Then ShowText(mstrBackOfficeIds(lintIndex))
            End Set
        End Property

        ''' <summary>Shows an id (back-office id or login id) and matches it to a user.</summary>
        Public WriteOnly Property SetTxtBackOfficeId() As String
            Set(ByVal value As String)
                ShowText(value)
            End Set
        End Property

        Public WriteOnly Property SetBackOfficeText() As String
            Set(ByVal value As String)
                ShowText(value)
            End Set
        End Property

        ''' <summary>True lists the users again, keeping the text shown.</summary>
        Public WriteOnly Property ResetControlDisplay() As Boolean
            Set(ByVal value As Boolean)
                If Not value Then Return
                Dim lstrText As String = cboBackOffice.Text
                FillUsers()
                ShowText(lstrText)
            End Set
        End Property

        ''' <summary>Lists the users whose back-office id (or login id, when searched by) holds the text, and drops the list down.</summary>
        Public Sub SearchUser()
            tmrSearch.Stop()
            Dim lstrText As String = cboBackOffice.Text
            Dim lobjFound As New List(Of String)
            For lintIndex As Integer = 0 To mstrBackOfficeIds.Length - 1
                If Contains(mstrBackOfficeIds(lintIndex), lstrText) OrElse (User.SearchByLoginId AndAlso Contains(mstrLoginIds(lintIndex), lstrText)) Then
                    lobjFound.Add(mstrBackOfficeIds(lintIndex))
                    If User.MaxUsersInDropDown > 0 AndAlso lobjFound.Count >= User.MaxUsersInDropDown Then Exit For
                End If
            Next
            mblnFilling = True
            cboBackOffice.Items.Clear()
            cboBackOffice.Items.AddRange(lobjFound.ToArray())
            cboBackOffice.Text = lstrText
            cboBackOffice.SelectionStart = lstrText.Length
            mblnFilling = False
            If lobjFound.Count > 0 AndAlso cboBackOffice.Focused Then cboBackOffice.DroppedDown = True
        End Sub

        Private Shared Function Contains(ByVal pstrValue As String, ByVal pstrText As String) As Boolean
            Return pstrValue IsNot Nothing AndAlso pstrValue.IndexOf(pstrText.Trim(), StringComparison.OrdinalIgnoreCase) >= 0
        End Function

        ''' <summary>Takes the sub-users of the login details (only the institutional clients when so set).</summary>
        Private Sub FillUsers()
            Dim lobjBackOfficeIds As New List(Of String), lobjLoginIds As New List(Of String), lobjUserIds As New List(Of String)
            If mobjLoginDetails IsNot Nothing AndAlso mobjLoginDetails.SubUserBackOfficeIds IsNot Nothing Then
                For lintIndex As Integer = 0 To mobjLoginDetails.SubUserBackOfficeIds.Length - 1
                    Dim lstrUserId As String = Item(mobjLoginDetails.SubUserIds, lintIndex)
                    If SearchInstitutionalClientsOnly AndAlso Not IsInstitutionalClient(lstrUserId) Then Continue For
                    lobjBackOfficeIds.Add(mobjLoginDetails.SubUserBackOfficeIds(lintIndex))
                    lobjLoginIds.Add(Item(mobjLoginDetails.SubUserLoginIds, lintIndex))
                    lobjUserIds.Add(lstrUserId)
                Next
            End If
            mstrBackOfficeIds = lobjBackOfficeIds.ToArray()
            mstrLoginIds = lobjLoginIds.ToArray()
            mstrUserIds = lobjUserIds.ToArray()
            mblnFilling = True
            cboBackOffice.Items.Clear()
            If BlankAllowInCombo Then cboBackOffice.Items.Add(String.Empty)
            For Each lstrId As String In mstrBackOfficeIds
                If User.MaxUsersInDropDown > 0 AndAlso cboBackOffice.Items.Count >= User.MaxUsersInDropDown Then Exit For
                cboBackOffice.Items.Add(lstrId)
            Next
            mblnFilling = False
            Match()
        End Sub

        Private Shared Function Item(ByVal pstrValues() As String, ByVal pintIndex As Integer) As String
            If pstrValues Is Nothing OrElse pintIndex >= pstrValues.Length Then Return String.Empty
            Return pstrValues(pintIndex)
        End Function

        Private Function IsInstitutionalClient(ByVal pstrUserId As String) As Boolean
            If mobjLoginDetails.InstitutionalClients Is Nothing Then Return False
            For Each lobjClient As UserDetails In mobjLoginDetails.InstitutionalClients
                If lobjClient IsNot Nothing AndAlso CStr(lobjClient.UserId) = pstrUserId Then Return True
            Next
            Return False
        End Function

        Private Sub ShowText(ByVal pstrText As String)
            mblnFilling = True
            cboBackOffice.Text = If(pstrText, String.Empty)
            mblnFilling = False
            Match()
        End Sub

        ''' <summary>Matches the text to a user by back-office id, then by login id, ignoring case.</summary>
        Private Sub Match()
            Dim lstrText As String = cboBackOffice.Text.Trim()
            Dim lintMatched As Integer = -1
            If lstrText.Length > 0 Then
                lintMatched = Array.FindIndex(mstrBackOfficeIds, Function(s) String.Equals(s, lstrText, StringComparison.OrdinalIgnoreCase))
                If lintMatched < 0 Then lintMatched = Array.FindIndex(mstrLoginIds, Function(s) String.Equals(s, lstrText, StringComparison.OrdinalIgnoreCase))
            End If
            Dim lblnChanged As Boolean = lintMatched <> mintMatched
            mintMatched = lintMatched
            If lintMatched >= 0 Then RaiseEvent cboBackofficeSelectedIndexChanged()
            If lblnChanged Then RaiseEvent BackOfficeIdChanged()
        End Sub

        Private Sub ShowPrefix()
            Dim lstrPrefix As String = If(ShowOrderEntryAccountPrfix AndAlso mblnInOrderEntryPanel, OrderEntryAccountPrefix, If(mblnShowAccountPrefix, AccountPrefix, String.Empty))
            lblPrefix.Text = lstrPrefix
            lblPrefix.Visible = Not String.IsNullOrEmpty(lstrPrefix)
        End Sub

        Private Sub cboBackOffice_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBackOffice.SelectedIndexChanged
            If Not mblnFilling Then Match()
        End Sub

        Private Sub cboBackOffice_TextUpdate(ByVal sender As Object, ByVal e As EventArgs) Handles cboBackOffice.TextUpdate
            Match()
            tmrSearch.Stop()
            tmrSearch.Interval = Math.Max(1, UserSearchDelay)
            tmrSearch.Start()
        End Sub

        Private Sub tmrSearch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrSearch.Tick
            SearchUser()
        End Sub

        Private Sub cboBackOffice_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cboBackOffice.Leave
            Match()
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            ShowPrefix()
            MyBase.OnEnter(e)
        End Sub
    End Class

End Namespace

' A base order-entry control whose click handlers only raise events: AddBuySellControl with type 1
' for a cash order or 2 for a derivative order, or RemoveBuySellControl carrying this control. On
' load, a configuration switch decides whether the context menu is kept.
Namespace OrderEntry
Partial Public Class BuySellControlBase
    Inherits GUI.cmpUserControl

    Public Event AddBuySellControl(ByVal pintControlType As Integer)
    Public Event RemoveBuySellControl(ByRef pobjControl As Control)

#Region " Control Events"

    Private Sub mntAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddCashOrder.Click
        RaiseEvent AddBuySellControl(1)
    End Sub

    Private Sub mntDerivativeAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddDerivativeOrder.Click
        RaiseEvent AddBuySellControl(2)
    End Sub

    Private Sub mntRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRemoveOrder.Click
        ' Passes the control itself, so the handler knows which instance to remove.
        RaiseEvent RemoveBuySellControl(Me)
    End Sub

    Private Sub MyBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim acrConfigReader As New System.Configuration.AppSettingsReader()
            Dim blnApplyMailingFunctionality As Boolean = True

            ' If the key is missing or its value cannot be read as a Boolean, GetValue throws, and
            ' the menu is left as it is.
            blnApplyMailingFunctionality = CType(acrConfigReader.GetValue(My.Resources.cmpCard.m_conMailFunctionalityKey, GetType([Boolean])), Boolean)

            If blnApplyMailingFunctionality = False Then
                ' With ContextMenu cleared, right-clicking this control shows no menu.
                Me.ContextMenu = Nothing
            Else
                Infrastructure.Logger.WriteLog(My.Resources.cmpCard.m_conTemplate)
            End If
        Catch exp As Exception
        End Try

    End Sub
#End Region

End Class
End Namespace

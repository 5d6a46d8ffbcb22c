Imports Constants

''' <summary>
''' The IP address ranges that users may or may not log in from, as the server lists them. Add and
''' Edit open frmMaintainIPAddress, which refreshes this list after a save; Delete removes the
''' selected range on the server.
''' </summary>
Public Class frmListIPAddress
    Inherits MaintainedListForm

    Public Sub New()
        MyBase.New("IP Addresses", "IP address", UserConstants.URL_LIST_I_P_ADDRESS, UserConstants.URL_DELETE_I_P_ADDRESS, UserConstants.PARAMIPADDRESSID, IPAddressBean.f_Id)
    End Sub

    ''' <summary>
    ''' Lists the ranges again from the server.
    ''' </summary>
    Public Sub RefreshList()
        ListAgain()
    End Sub

    Protected Overrides Sub Maintain(ByVal plngId As Long)
        Dim lobjMaintain As New frmMaintainIPAddress
        lobjMaintain.FrmListIPAddress = Me
        lobjMaintain.Id = plngId
        lobjMaintain.Owner = Me
        lobjMaintain.Show()
    End Sub

End Class

Imports Constants

''' <summary>
''' The brokers of the branch, as the server lists them. Add and Edit open frmBroker, which
''' refreshes this list when it closes; Delete removes the selected broker on the server.
''' </summary>
Public Class frmListBrokers
    Inherits MaintainedListForm

    Public Sub New()
        MyBase.New("Brokers", "broker", UserConstants.URL_LIST_BROKER, UserConstants.URL_DELETE_BROKER, UserConstants.PARAMBROKERID, BrokerBean.f_Id)
    End Sub

    ''' <summary>
    ''' Lists the brokers again from the server.
    ''' </summary>
    Public Sub RefreshMe()
        ListAgain()
    End Sub

    Protected Overrides Sub Maintain(ByVal plngId As Long)
        Dim lobjMaintain As New frmBroker
        lobjMaintain.GetFrmListBroker = Me
        lobjMaintain.Id = CInt(plngId)
        lobjMaintain.Owner = Me
        lobjMaintain.Show()
    End Sub

End Class

''' <summary>
''' Members that the files of frmChart use and no file declares.
''' </summary>
Partial Public Class frmChart

    ''' <summary>
    ''' The session under the names that the chart window reads (AppCore.Globals.X): the contract
    ''' and exchange lookups, the signed-in user, the broadcast sockets and the scrips being charted.
    ''' </summary>
    Private NotInheritable Class AppCore
        Public NotInheritable Class Globals
            ''' <summary>The scrips shown in a chart window, by key.</summary>
            Public Shared htblChartedScripts As New Hashtable

            Public Shared ReadOnly Property GetScripts As Utilities.UtilitiesHelper.UtilityScript
                Get
                    Return gobjUtilityScript
                End Get
            End Property

            Public Shared ReadOnly Property GetTradeInfo As Utilities.UtilitiesHelper.UtilityEMS
                Get
                    Return gobjUtilityEMS
                End Get
            End Property

            Public Shared ReadOnly Property objMainIBUser As Utilities.UtilitiesHelper.UtilityLoginDetails
                Get
                    Return gobjUtilityLoginDetails
                End Get
            End Property

            ''' <summary>The broadcast socket, and the direct broadcast one that stands in when it is not open.</summary>
            Public Shared ReadOnly Property mobjSocketHelper As SocketConnection.SocketHelper
                Get
                    Return gobjReceiveSocket
                End Get
            End Property

            Public Shared ReadOnly Property mobjListenerSocketHelper As SocketConnection.SocketHelper
                Get
                    Return gobjReceiveDirectBroadcastSocket
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Follows the chart page in the browser: when the page has loaded, the window that opened it
    ''' comes to the front.
    ''' </summary>
    Private Class IEEvents
        Private ReadOnly mobjBrowser As AxSHDocVw.AxWebBrowser
        Private ReadOnly mstrUrl As String
        Public lobjCallingForm As Form

        Public Sub New(ByVal pobjBrowser As AxSHDocVw.AxWebBrowser, ByVal pstrUrl As String)
            mobjBrowser = pobjBrowser
            mstrUrl = pstrUrl
            AddHandler mobjBrowser.NavigateComplete2, AddressOf NavigateComplete
        End Sub

        Private Sub NavigateComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event)
            RemoveHandler mobjBrowser.NavigateComplete2, AddressOf NavigateComplete
            If lobjCallingForm IsNot Nothing AndAlso Not lobjCallingForm.IsDisposed Then lobjCallingForm.BringToFront()
        End Sub
    End Class

End Class

''' <summary>
''' Members that the files of frmRoleUsers use and no file declares.
''' </summary>
Partial Public Class frmRoleUsers

    ''' <summary>The main window as the window reads it: its messages' title, its children and its request routine.</summary>
    Friend NotInheritable Class CompositeWindow
        Friend Shared ReadOnly Property MessageTitle As String
            Get
                Return gstrMyTitle
            End Get
        End Property

        ''' <summary>The main window opens the window as its child (OpenRoleUsers), so the search window joins it there too.</summary>
        Friend Const IsMultiMdiMode As Boolean = True

        Friend Shared Function QueryInfoFromDataBase(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
    End Class

End Class

''' <summary>
''' Members that the files of frmListSLBOI use and no file declares.
''' </summary>
Partial Class frmListSLBOI

    ''' <summary>The program's controller as the screen reads it: the request routine and the title of its messages.</summary>
    Friend ReadOnly cFastradeController As New FastradeController

    Friend NotInheritable Class FastradeController
        ''' <summary>The program's request routine (GetDataFromServer).</summary>
        Public Function GetResponse(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean,
                                    ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        ''' <summary>The main window's title, which the program's messages carry.</summary>
        Public ReadOnly Property MainForm As String
            Get
                Return gstrMyTitle
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The texts of the window's request and reply. They are not in the tree: each is a
    ''' placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class SharedConstants
        Friend NotInheritable Class General
            Public Const VB_MESSAGE_SEPERATOR As String = "VB_MESSAGE_SEPERATOR"
        End Class
        Friend NotInheritable Class TransactionCode_Str
            Public Const PORTFOLIO_ANALYSIS_SLBOI As String = "PORTFOLIO_ANALYSIS_SLBOI"
        End Class
    End Class

End Class

''' <summary>
''' Members that the files of frmListSLBOI use and no file declares.
''' </summary>
Partial Class frmListSLBOI

    Friend cFastradeController As Object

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

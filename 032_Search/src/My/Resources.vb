Namespace My.Resources

    ''' <summary>
    ''' The resources the search screens read. Their .resx files are not in the source, so each
    ''' text is a placeholder made from its own name, the same on every call.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Friend ReadOnly Property Log_DisplayContracts() As String
            Get
                Return "Log_DisplayContracts"
            End Get
        End Property

        Friend ReadOnly Property Log_FetchingContractDetails() As String
            Get
                Return "Log_FetchingContractDetails"
            End Get
        End Property

        Friend ReadOnly Property Log_Getting_Contract_List() As String
            Get
                Return "Log_Getting_Contract_List"
            End Get
        End Property

        Friend ReadOnly Property Log_SorttabContractDetails() As String
            Get
                Return "Log_SorttabContractDetails"
            End Get
        End Property

        Friend ReadOnly Property LogFetchingContracts() As String
            Get
                Return "LogFetchingContracts"
            End Get
        End Property

        Friend ReadOnly Property LograFetchingContractDetails() As String
            Get
                Return "LograFetchingContractDetails"
            End Get
        End Property

        Friend ReadOnly Property MSg_NoSpecification() As String
            Get
                Return "MSg_NoSpecification"
            End Get
        End Property

        Friend ReadOnly Property Msg_SelectSymbolName() As String
            Get
                Return "Msg_SelectSymbolName"
            End Get
        End Property

        Friend ReadOnly Property Tab_CONTRACTID() As String
            Get
                Return "Tab_CONTRACTID"
            End Get
        End Property

        Friend ReadOnly Property Tab_ExpiryDate() As String
            Get
                Return "Tab_ExpiryDate"
            End Get
        End Property

        Friend ReadOnly Property Tab_InstType() As String
            Get
                Return "Tab_InstType"
            End Get
        End Property

        Friend ReadOnly Property Tab_OptType() As String
            Get
                Return "Tab_OptType"
            End Get
        End Property

        Friend ReadOnly Property Tab_Strike() As String
            Get
                Return "Tab_Strike"
            End Get
        End Property

        Friend ReadOnly Property Tab_Symbol() As String
            Get
                Return "Tab_Symbol"
            End Get
        End Property

        Friend ReadOnly Property Tab_Token() As String
            Get
                Return "Tab_Token"
            End Get
        End Property

    End Module

    ''' <summary>The screens' text table, which some of them read among the resources.</summary>
    Friend Class StringTable
        Inherits Global.Search.StringTable
    End Class

End Namespace

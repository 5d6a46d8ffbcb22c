' Supplies the search screens' column titles, tab titles, messages and log texts as read-only
' module properties in My.Resources, plus a StringTable class there that inherits the search
' StringTable. Each property returns its own name as a literal, with no resource manager or
' culture consulted, so the result is the same under any UI culture and on every call. The derived
' StringTable adds nothing and the base members are Shared, so StringTable.X written inside
' My.Resources binds to the derived class yet reaches the same functions as the base.
Namespace My.Resources

    ''' <summary>
    ''' The resources the search screens read. Their .resx files are not in the source, so each
    ''' text is a placeholder made from its own name, the same on every call.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        ''' <summary>
        ''' HideModuleName keeps the module's name out of IntelliSense, so callers write
        ''' My.Resources.COLUMN_CONTRACTCODE; the empty parentheses make no difference to a call.
        ''' </summary>
        Friend ReadOnly Property COLUMN_CONTRACTCODE() As String
            Get
                Return "COLUMN_CONTRACTCODE"
            End Get
        End Property

        Friend ReadOnly Property COLUMN_CONTRACTID() As String
            Get
                Return "COLUMN_CONTRACTID"
            End Get
        End Property

        ''' <summary>
        ''' The COLUMN_ texts and the Tab_ texts further down differ for the same field, e.g.
        ''' COLUMN_TOKEN versus Tab_Token, so each set keeps its own spelling.
        ''' </summary>
        Friend ReadOnly Property COLUMN_EXPIRY_DATE() As String
            Get
                Return "COLUMN_EXPIRY_DATE"
            End Get
        End Property

        Friend ReadOnly Property COLUMN_INSTRUMENT_NAME() As String
            Get
                Return "COLUMN_INSTRUMENT_NAME"
            End Get
        End Property

        Friend ReadOnly Property COLUMN_OPTION_TYPE() As String
            Get
                Return "COLUMN_OPTION_TYPE"
            End Get
        End Property

        Friend ReadOnly Property COLUMN_STRIKE_PRICE() As String
            Get
                Return "COLUMN_STRIKE_PRICE"
            End Get
        End Property

        Friend ReadOnly Property COLUMN_TOKEN() As String
            Get
                Return "COLUMN_TOKEN"
            End Get
        End Property

        ''' <summary>
        ''' ERR_SHOW_CONTRACTS is the start of ERR_SHOW_CONTRACTS_LIST, so a StartsWith test on the
        ''' shorter text also matches the longer.
        ''' </summary>
        Friend ReadOnly Property ERR_CONTRACT() As String
            Get
                Return "ERR_CONTRACT"
            End Get
        End Property

        Friend ReadOnly Property ERR_SHOW_CONTRACTS() As String
            Get
                Return "ERR_SHOW_CONTRACTS"
            End Get
        End Property

        Friend ReadOnly Property ERR_SHOW_CONTRACTS_LIST() As String
            Get
                Return "ERR_SHOW_CONTRACTS_LIST"
            End Get
        End Property

        Friend ReadOnly Property ERROR_FOR_CONT_SORT() As String
            Get
                Return "ERROR_FOR_CONT_SORT"
            End Get
        End Property

        ''' <summary>
        ''' The Log_, LOG_ and Log texts keep their member's mixed case exactly, e.g.
        ''' Log_FetchingContractDetails versus LograFetchingContractDetails; ordinal comparisons
        ''' treat these as different strings.
        ''' </summary>
        Friend ReadOnly Property Log_DisplayContracts() As String
            Get
                Return "Log_DisplayContracts"
            End Get
        End Property

        Friend ReadOnly Property LOG_ERROR_CONTRACT_SEARCH() As String
            Get
                Return "LOG_ERROR_CONTRACT_SEARCH"
            End Get
        End Property

        Friend ReadOnly Property LOG_ERROR_GET_COMM_CONTID() As String
            Get
                Return "LOG_ERROR_GET_COMM_CONTID"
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

        ''' <summary>
        ''' LogFetchingContracts is a prefix of neither Log_FetchingContractDetails nor
        ''' LograFetchingContractDetails, so each is found only by its own text.
        ''' </summary>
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

        Friend ReadOnly Property MSG_INPUT_SYMBOL() As String
            Get
                Return "MSG_INPUT_SYMBOL"
            End Get
        End Property

        ''' <summary>
        ''' MSg_NoSpecification returns its name with the same irregular capitals.
        ''' </summary>
        Friend ReadOnly Property MSg_NoSpecification() As String
            Get
                Return "MSg_NoSpecification"
            End Get
        End Property

        Friend ReadOnly Property MSG_SELECT_CONTRACT() As String
            Get
                Return "MSG_SELECT_CONTRACT"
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

        ''' <summary>
        ''' Last member; adding a resource means adding another property of the same form, since
        ''' nothing is read from a .resx file.
        ''' </summary>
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

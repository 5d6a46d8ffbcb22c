Namespace Modules
    ''' <summary>
    ''' The texts and key parts that the module's back-office and order-type routines use and no
    ''' file declared.
    ''' </summary>
    Partial Module MDIModule

        Friend NotInheritable Class GeneralText
            Public Const STRING_EMPTY As String = ""
            ''' <summary>No back-office id chosen yet.</summary>
            Public Const DEFAULT_BACKOFFICEID As String = ""
        End Class

        ''' <summary>The file beside the program that keeps the back-office id last used.</summary>
        Public Const DefaultBackOfficeIDFileName As String = "\DefaultBackOfficeID.txt"

        ''' <summary>The side part of the order-type key of a change of place (modify) order.</summary>
        Public Const CHANGE_PLACE_TAG As String = "CHANGE"

        ''' <summary>The prefix of the order-type keys that hold no exchange id.</summary>
        Public Const MW_ADDED_COLUMN_SUFFIX As String = "MW|"

    End Module
End Namespace

''' <summary>
''' Names that the books of several windows use and no file declares.
''' </summary>
Friend Module SharedNames
    Public Const BLANK_STRING As String = ""
    ''' <summary>The field separator of the records the books build and compare.</summary>
    Public Const FS As String = RecordSplitter.Delimiters.FieldDelimiter
    ''' <summary>The header of the token column.</summary>
    Public Const Token As String = "Token"

    ''' <summary>The program's name, the caption of its messages.</summary>
    Public ReadOnly Property ApplicationName() As String
        Get
            Return GUI.Constants.MY_TITLE
        End Get
    End Property

    ''' <summary>The login of the session.</summary>
    Public ReadOnly Property UserInfo() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property
End Module

''' <summary>
''' What MyMessage compares and names: the empty title that falls back to MY_TITLE, the icon names
''' that CustomDialogWindow turns into pictures, and the texts of the error thrown for a value that
''' no member of the dialog's enums has.
''' </summary>
Friend Class PG_ErrorImages
    Public Const String_Empty As String = ""
    Public Const IconInfo As String = "Information"
    Public Const IconQuestion As String = "Question"
    Public Const IconShield As String = "Shield"
    Public Const IconError As String = "Error"
    Public Const IconWarning As String = "Warning"
    Public Const NameNotDefined As String = "value"
    Public Const EnumNotDefined As String = "The value is not defined in the enumeration."
End Class

''' <summary>
''' Where the key-map database lies: each user's copy in a folder named by the user id under the
''' program's folder, copied at first use from the default in folder 1 (back office) or 2 (the
''' others). Its tables: FormMaster(FormId, FormName, Description), ActionMaster(ActionId,
''' ActionDescription, FunctionName), KeySettings(FormId, ActionCode, KeyCode, KeyData,
''' IsModifiable, MenuId, Show), FormColumnMap(FormId, CommonColumnName, ActualColumnName).
''' </summary>
Friend Module KeyMapDatabase
    Friend Const DEFAULT_MASTERS_FOLDER As String = "\"
    Friend Const DB_KEYMAPPING As String = "KeyMapping"
    Friend Const DB_DEFAULT_KEY As String = "KeyMapping"
    Friend Const DB_EXTENSION As String = ".db"

    ''' <summary>A text value quoted for SQL as it is (inner quotes doubled).</summary>
    Friend Function GetSQLStringValue1(ByVal pobjValue As Object) As String
        Return "'" & CStr(pobjValue).Replace("'", "''") & "'"
    End Function

    ''' <summary>How grave a message is: the heading its box shows.</summary>
    Friend NotInheritable Class enumErrLogLevel
        Friend Const [Error] As String = "Error"
    End Class

    ''' <summary>The default key maps compared on the settings screen: their folders.</summary>
    Friend Enum KeyMaaping
        BackOffice = 1
        Trader = 2
    End Enum
End Module

Namespace Global.Constants
    ''' <summary>Texts of the key-mapping screen.</summary>
    Friend NotInheritable Class FormMasterConstants
        Friend Const STRING_EMPTY As String = ""
        Friend Const PLUS_SYMBOL As String = "+"
        Friend Const ALT_SYMBOL As String = "Alt"
        Friend Const KEY_WARNING_MESSAGE As String = "This short cut key can't be changed."
        Friend Const FIXED_VALUE As String = "This short cut key is fixed and can't be changed."
        Friend Const SHORTCUT_KEY_EXISTS As String = "The short cut key is already used by "
        Friend Const STRING_EXISTING_INFO1 As String = " on "
        Friend Const STRING_EXISTING_INFO2 As String = "."
        Friend Const INVALID_KEY_MAPPING As String = "Select an action and press the new short cut key."
        Friend Const INVALID_KEY_PRESS As String = "This key can't be used as a short cut key."
        Friend Const KEY_MAPPING_INFO As String = "Key mapping: key pressed"
        Friend Const KEY_INFO_KEY_DATA As String = "KeyData: "
        Friend Const KEY_INFO_KEY_VALUE As String = "KeyValue: "
        Friend Const KEY_INFO_MODIFIER_KEY As String = "Modifiers: "
        Friend Const KEY_INFO_KEY_DATA_VALUE As String = "KeyData value: "
    End Class
End Namespace

''' <summary>
''' The colour settings table of the user's screen-fields database: its name and columns, and the
''' queries ColorInfo runs on it.
''' </summary>
Friend NotInheritable Class ColorInfoConstants
    Friend Const TABLE_NAME As String = "ColorSettings"
    Friend Const ID As String = "ID"
    Friend Const FORM_ID As String = "FormId"
    Friend Const DESCRIPTION As String = "Description"
    Friend Const COLUMN_IDENTIFIER As String = "ColumnIdentifier"
    Friend Const COMPARE_VALUE As String = "CompareValue"
    Friend Const COMPARISON_CONDITION As String = "ComparisonCondition"
    Friend Const BACK_COLOR As String = "BackColor"
    Friend Const FORE_COLOR As String = "ForeColor"
    Friend Const FONT As String = "Font"
    Friend Const CONTROL_NAME As String = "ControlName"
    Friend Const PRIORITY As String = "Priority"
    Friend Const COLUMN_ID As String = "ColumnId"
    Friend Const SHOW_INFO As String = "ShowInfo"
    Friend Const ISLISTVIEW As String = "IsListView"
End Class

Friend Module ColorInfoQueries
    Friend Const mstrEMPTY As String = ""
    ' Separates the family, size and style of a stored font.
    Friend Const COMMA_SEPARATOR As String = ","
    Friend Const SELECT_ALL As String = "SELECT * FROM " & ColorInfoConstants.TABLE_NAME & " ORDER BY " & ColorInfoConstants.PRIORITY
    ' The id the next setting gets.
    Friend Const GET_MAX_ID As String = "SELECT IFNULL(MAX(" & ColorInfoConstants.ID & "), 0) + 1 FROM " & ColorInfoConstants.TABLE_NAME
    Friend Const DELETE_STATEMENT_BY_ID As String = "DELETE FROM " & ColorInfoConstants.TABLE_NAME & " WHERE " & ColorInfoConstants.ID & " = "
End Module

Namespace Global.Constants
    ''' <summary>The colour settings menu's name and its message for a font it cannot use.</summary>
    Friend NotInheritable Class ColorSetting
        Friend Const MENU_NAME As String = "Color Settings"
        Friend Const FontError As String = "This font cannot be used."
    End Class

    ''' <summary>The screens table of the user's screen-fields database and its columns.</summary>
    Friend NotInheritable Class FORMMASTER
        Friend Const ID As String = "FormId"
        Friend Const NAME As String = "FormName"
        Friend Const DESCRIPTION As String = "Description"
        Friend Const [SELECT] As String = "SELECT FormId, FormName, Description FROM FormMaster"
    End Class
End Namespace

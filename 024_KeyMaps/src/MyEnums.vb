Imports System.ComponentModel
Imports System.Runtime.CompilerServices

''' <summary>
''' The tables and columns of the key-map database, and the pieces of SQL the loaders build their
''' queries from. A column's description is its name in the database.
''' </summary>
Public Module MyEnums

    Public Enum ColumnName
        ActionId
        <Description("ActionDescription")> Name
        FunctionName
        FormId
        ActionCode
        KeyCode
        KeyData
        IsModifiable
        MenuId
        Show
        CommonColumnName
        ActualColumnName
    End Enum

    ''' <summary>Where an object stands against its row in the database.</summary>
    Public Enum ObjectStatus
        Unchanged
        Added
        Modified
        Deleted
    End Enum

    Public Enum Tables
        ActionMaster
        KeySettings
        FormKeySettings
        FormColumnMap
    End Enum

    <Extension()>
    Public Function GetDescription(ByVal penmColumn As ColumnName) As String
        Dim objField As Reflection.FieldInfo = GetType(ColumnName).GetField(penmColumn.ToString())
        Dim objAttributes() As Object = objField.GetCustomAttributes(GetType(DescriptionAttribute), False)
        If objAttributes.Length > 0 Then Return CType(objAttributes(0), DescriptionAttribute).Description
        Return penmColumn.ToString()
    End Function

    <Extension()>
    Public Function GetWhere(ByVal penmColumn As ColumnName) As String
        Return " WHERE " & penmColumn.GetDescription() & " = "
    End Function

    <Extension()>
    Public Function GetAnd(ByVal penmColumn As ColumnName) As String
        Return " AND " & penmColumn.GetDescription()
    End Function

    <Extension()>
    Public Function GetOrderBy(ByVal penmColumn As ColumnName) As String
        Return " ORDER BY " & penmColumn.GetDescription()
    End Function

    ''' <summary>One more column for a select list.</summary>
    <Extension()>
    Public Function GetSelect(ByVal penmColumn As ColumnName) As String
        Return ", " & Tables.KeySettings.ToString() & "." & penmColumn.GetDescription()
    End Function

    ''' <summary>
    ''' The select of a table. A key setting is read with the name of its action, so its select
    ''' lists the columns only; InnerJoinWhere of FormKeySettings gives its FROM part.
    ''' </summary>
    <Extension()>
    Public Function GetSelectQuery(ByVal penmTable As Tables) As String
        If penmTable = Tables.KeySettings Then
            Return "SELECT " & Tables.KeySettings.ToString() & ".*, " & Tables.ActionMaster.ToString() & "." & ColumnName.Name.GetDescription()
        End If
        Return "SELECT * FROM " & penmTable.ToString()
    End Function

    ''' <summary>
    ''' The key settings joined to their actions, up to a WHERE that the caller completes with a
    ''' condition (such as KeyData, for the keys that are set).
    ''' </summary>
    <Extension()>
    Public Function InnerJoinWhere(ByVal penmTable As Tables) As String
        Return " FROM " & Tables.KeySettings.ToString() & " INNER JOIN " & Tables.ActionMaster.ToString() &
               " ON " & Tables.ActionMaster.ToString() & "." & ColumnName.ActionId.GetDescription() &
               " = " & Tables.KeySettings.ToString() & "." & ColumnName.ActionCode.GetDescription() & " WHERE "
    End Function

End Module

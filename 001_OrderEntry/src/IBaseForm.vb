#Region "Imports"
#End Region

''' <summary>
''' Lets shared code read a form's value by name without knowing the concrete form type.
''' </summary>
Public Interface IBaseForm

#Region "Property"

#End Region

#Region "Function"

    ''' <summary>
    ''' Getting the value using Name
    ''' </summary>
    ''' <param name="pstrName">name used to get</param>
    Function GetValue(pstrName As String) As Object

#End Region

End Interface

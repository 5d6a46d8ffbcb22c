''' <summary>
''' The separator of the fields of a message to the servers, as the messages of modMDI join them.
''' </summary>
Partial Public Class HeartBeat
    Private NotInheritable Class modCommand
        Public Const const_Delimeter As String = Constants.General.FIELDSEPARATOR
    End Class
End Class

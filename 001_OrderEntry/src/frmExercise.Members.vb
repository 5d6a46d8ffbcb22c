''' <summary>
''' Members that the files of frmExercise use and no file declares.
''' </summary>
Partial Class frmExercise

    ''' <summary>
    ''' BOLTDB and HelperModule are typed Object and stay Nothing until assigned.
    ''' </summary>
    Friend BOLTDB As Object

    ''' <summary>
    ''' Each constant holds its own name as text, so code matching a result against
    ''' ALL_VALIDATION_OK or another entry compares those exact texts.
    ''' </summary>
    Friend NotInheritable Class FixedStrings
        Public Const ALL_VALIDATION_OK As String = "ALL_VALIDATION_OK"
        Public Const EHSIGNORE As String = "EHSIGNORE"
        Public Const ENTER_MULTIPLES_OF As String = "ENTER_MULTIPLES_OF"
        Public Const INVALID_BACKOFFICEID As String = "INVALID_BACKOFFICEID"
        Public Const OPTIONS As String = "OPTIONS"
        Public Const QUANTITY_INVALID As String = "QUANTITY_INVALID"
    End Class

    Friend HelperModule As Object

    Friend Const SELECT_VALID_EXERCISE As String = "SELECT_VALID_EXERCISE"

    Friend Const SELECTEXERCISE As String = "SELECTEXERCISE"

End Class

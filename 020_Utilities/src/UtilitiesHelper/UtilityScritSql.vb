Namespace UtilitiesHelper
    ''' <summary>
    ''' The script look-ups that the screens make when the masters are set to come from SQL Express:
    ''' UtilityScript's look-ups on the masters database, with a connection of the SQL Server kind
    ''' that the program opens where such a server is set up (Nothing until then).
    ''' </summary>
    Public Class UtilityScritSql
        Inherits UtilityScript

        Private Shared mobjInstance As UtilityScritSql

        Public Shared Shadows ReadOnly Property GetInstance() As UtilityScritSql
            Get
                If mobjInstance Is Nothing Then mobjInstance = New UtilityScritSql
                Return mobjInstance
            End Get
        End Property

        Public Shared Shadows Property MastersConnection() As System.Data.SqlClient.SqlConnection
    End Class
End Namespace

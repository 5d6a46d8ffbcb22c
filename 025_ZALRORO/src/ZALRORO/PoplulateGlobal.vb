' Exposes five shared properties whose getters and setters read and write the same-named members
' of PGBL, so callers can reach those values through this class.
Imports Constants.Global_Variables
Imports Utilities.UtilitiesHelper

Namespace ZALRORO
''' <summary>
''' A shared pass-through to PGBL that stores no value of its own. Setting any property here changes
''' it for every other reader of PGBL.
''' </summary>
Public Class PoplulateGlobal
    Public Shared Property Ems As UtilityEMS
        Get
            Return PGBL.Ems
        End Get
        Set(ByVal value As UtilityEMS)
            PGBL.Ems = value
        End Set
    End Property

    ''' <summary>
    ''' The property keeps the spelling UtilityScrip so that it lines up with the PGBL member it
    ''' forwards to.
    ''' </summary>
    Public Shared Property UtilityScrip As UtilityScript
        Get
            Return PGBL.UtilityScrip
        End Get
        Set(ByVal value As UtilityScript)
            PGBL.UtilityScrip = value
        End Set
    End Property

    Public Shared Property LoginDetails As UtilityLoginDetails
        Get
            Return PGBL.LoginDetails
        End Get
        Set(ByVal value As UtilityLoginDetails)
            PGBL.LoginDetails = value
        End Set
    End Property

    ''' <summary>
    ''' Login details and connection parameters are stored as separate PGBL members, so setting one
    ''' leaves the other as it was.
    ''' </summary>
    Public Shared Property ConnectionParameters As UtilityConnParameters
        Get
            Return PGBL.ConnectionParameters
        End Get
        Set(ByVal value As UtilityConnParameters)
            PGBL.ConnectionParameters = value
        End Set
    End Property

    Public Shared Property SQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
        Get
            Return PGBL.SQLLiteUserScreenFieldsCon
        End Get
        Set(ByVal value As Finisar.SQLite.SQLiteConnection)
            ' Assigning only swaps the connection object held in PGBL; this setter neither opens
            ' nor closes the old or the new connection.
            PGBL.SQLLiteUserScreenFieldsCon = value
        End Set
    End Property
End Class

End Namespace

''' <summary>
''' The table, columns, SQL words and log lines of the window places kept in the SQL Server store:
''' the same table and columns as the SQLite store (UserWindowSettings), in the user's screen
''' fields database.
''' </summary>
Partial Public Class UserWindowSettingsSQL

    ''' <summary>
    ''' Private to this class, so its statements can spell a space as VB6.vbSpace.
    ''' </summary>
    Private NotInheritable Class VB6
        Public Const vbSpace As String = " "
    End Class

    ''' <summary>
    ''' Read on every use, so it gives whatever login details gobjUtilityLoginDetails holds at that
    ''' moment.
    ''' </summary>
    Private Shared ReadOnly Property gobjExistingOrNewUser As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>
    ''' Taken from Constants.General, so the database follows any change made there.
    ''' </summary>
    Private Const gstrUSER_EPATF_DATABASE As String = Constants.General.DATABASE_USER_SCREEN_FIELDS
    Private Const gstrTBL_USER_WINDOW_SETTINGS As String = "WINDOWSIZE"
    ''' <summary>
    ''' A second name for the same table; changing the line above changes both.
    ''' </summary>
    Private Const gstrTABLE_USER_WINDOW_SETTINGS As String = gstrTBL_USER_WINDOW_SETTINGS
    Private Const gstrWINDOWNAME As String = "SCREEN"
    Private Const gstrWIDTH As String = "SCRWIDTH"
    Private Const gstrHEIGHT As String = "SCRHEIGHT"
    Private Const gstrX As String = "SCRLX"
    Private Const gstrY As String = "SCRLY"
    ''' <summary>
    ''' Column types: text of up to 255 characters, and a number that may be null.
    ''' </summary>
    Private Const gstrTEXT As String = "NVARCHAR(255)"
    Private Const gstrNUMERIC_NULL As String = "NUMERIC NULL"

    Private Const gstrEMPTY As String = ""
    Private Const gstrSELECT As String = "SELECT "
    Private Const gstrSELECT_STAR_FROM As String = "SELECT * FROM "
    Private Const gstrFROM As String = " FROM "
    Private Const gstrWHERE As String = " WHERE "
    Private Const gstrUPDATE As String = "UPDATE "
    Private Const gstrSET As String = " SET "
    ''' <summary>
    ''' Numbers compare with " = "; text opens with " = '" and closes with the single quote below,
    ''' as in SCREEN = 'name'.
    ''' </summary>
    Private Const gstrEQUAL_TO As String = " = "
    Private Const gstrEQUAL_TO_SINGLE_QUOTE As String = " = '"
    Private Const gstrSINGLE_QUOTE As String = "'"
    Private Const gstrCOMMA As String = ", "

    ''' <summary>
    ''' Each log text ends with ": ", ready for the detail written after it.
    ''' </summary>
    Private Const gstrCREATE_USER_WINDOW_SETTINGS_TABLE_ERROR As String = "Window settings table not created: "
    Private Const gstrOPEN_USER_WINDOW_SETTINGS_TABLE_ERROR As String = "Window settings table not opened: "
    Private Const gstrCREATE_INSERT_WINDOW_SETTINGS_ROW_ERROR As String = "Window settings row not inserted: "
    Private Const gstrCREATE_UPDATE_WINDOW_SETTINGS_ROW_ERROR As String = "Window settings row not updated: "
    Private Const gstrGET_WINDOWS_LOCATION_AND_SIZE_ERROR As String = "Window places not read: "
    Private Const gstrSAVE_WINDOWS_LOCATION_AND_SIZE_ERROR As String = "Window place not saved: "
    Private Const gstrSAVE_EMAIL_SETTINGS_ERROR As String = "Window places not saved: "

End Class

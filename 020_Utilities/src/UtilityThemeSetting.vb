' Loads a color theme name from a one-line text file in the application's startup folder and turns
' it into background and font color strings. ReadSettings fills the three fields, which the
' properties expose and callers may also overwrite. Until ReadSettings runs, all three values stay
' Nothing. Each color string holds three comma-separated numbers, such as "111, 253, 3".
Imports System.IO
Imports System.Windows.Forms

Public Class UtilityThemeSetting

    Private _strTheme As String
    Private _strThemeRGBs As String
    Private _strThemeFontRGBs As String

    Public Property StrThemeRGBs() As String
        Get
            Return _strThemeRGBs
        End Get
        Set(ByVal value As String)
            _strThemeRGBs = value
        End Set
    End Property

    Public Property StrThemeFontRGBs() As String
        Get
            Return _strThemeFontRGBs
        End Get
        Set(ByVal value As String)
            _strThemeFontRGBs = value
        End Set
    End Property

    Public Property StrTheme() As String
        Get
            Return _strTheme
        End Get
        Set(ByVal value As String)
            _strTheme = value
        End Set
    End Property

    ''' <summary>
    ''' Only the file's first line is read, and any later lines are ignored. When the file is
    ''' missing or that line is blank, the theme name keeps its previous value and the default
    ''' colors are used.
    ''' </summary>
    Public Sub ReadSettings()
        Dim strm As StreamReader = Nothing
        Dim strXMLName As String
        Dim Str As String
        Dim objError As New Diagnostics.StackTrace
        Try
            strXMLName = Constants.General.THEME_FILE
            If File.Exists(Application.StartupPath + "\" & strXMLName) Then
                strm = New StreamReader(Application.StartupPath + "\" & strXMLName)
                Str = strm.ReadLine()
                If Str IsNot Nothing AndAlso Str.Trim.Length > 0 Then
                    _strTheme = Str
                    ' Names match without regard to case, so "blue" and "Blue" both pick this
                    ' branch; any other name is still kept in StrTheme but gets the default
                    ' colors.
                    If _strTheme.ToUpper() = "BLUE" Then
                        _strThemeRGBs = "111, 253, 3"
                        _strThemeFontRGBs = "0,0,0"
                    ElseIf _strTheme.ToUpper() = "GREY" Then
                        _strThemeRGBs = "235, 177, 108"
                        _strThemeFontRGBs = "0,0,0"
                    ElseIf _strTheme.ToUpper() = "GREEN" Then
                        _strThemeRGBs = "120, 253, 3"
                        _strThemeFontRGBs = "0,0,0"
                    Else
                        _strThemeRGBs = "248, 248, 248"
                        _strThemeFontRGBs = "255,255,255"
                    End If
                Else
                    Infrastructure.Logger.WriteLog("Value not found for " + strXMLName)
                    _strThemeRGBs = "248, 248, 248"
                    _strThemeFontRGBs = "255,255,255"
                End If
            Else
                _strThemeRGBs = "248, 248, 248"
                _strThemeFontRGBs = "255,255,255"
            End If
        Catch ex As Exception
            ' On an error the fields keep whatever values were set before it, and the Finally
            ' block still closes the reader.
            Infrastructure.Logger.WriteLog("ReadSettings" + ex.Message)
        Finally
            If strm IsNot Nothing Then
                strm.Close()
                strm = Nothing
            End If
        End Try
    End Sub

End Class

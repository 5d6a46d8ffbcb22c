' Holds one grid cell's text and, for price and implied-volatility cells, works out whether a new
' number moved up, down or stayed the same against the stored one. Value and IndicativeValue share
' one stored string, so a write through either sets the baseline the other compares against. Both
' setters record the result in State and PreviousState, while other types just store the text.
' Conversion errors are caught and logged, and the stored text stays as it was.
Imports Infrastructure
Imports MultiLegMW.Constant

Public Class MWData
    ''' <summary>
    ''' Backing text shared by Value, IndicativeValue and the constructors.
    ''' </summary>
    Private myvalue As String

    Public Property PromptAlert As Boolean

    Public Property State As GridConstants.CellState
    Public Property PreviousState As GridConstants.CellState

    Public Property Type As GridConstants.DataType

    Public Property Value As String
        Get
            Return myvalue
        End Get
        Set(value As String)
            Try
                If Type = GridConstants.DataType.Price OrElse Type = GridConstants.DataType.ImpliedVol Then
                    ' A cell that was never set compares as zero, so its first positive number
                    ' shows as a rise.
                    If myvalue Is Nothing Then myvalue = SELNEZO.Utilities.g_Zero_String

                    ' A blank or missing update keeps the stored number and marks the cell Same
                    ' rather than clearing it.
                    If value Is Nothing OrElse value = SELNEZO.Utilities.g_Blank_String Then
                        State = GridConstants.CellState.Same
                        PreviousState = State
                        Exit Property
                    End If

                    If myvalue = SELNEZO.Utilities.g_Blank_String Then
                        myvalue = SELNEZO.Utilities.g_Zero_String
                    End If

                    ' For example, stored "1.5" and new "2" give Up and store "2". A non-numeric
                    ' string throws here, so State and the text stay unchanged and the error is
                    ' logged.
                    If Convert.ToDouble(value) > Convert.ToDouble(myvalue) Then
                        State = GridConstants.CellState.Up
                    ElseIf Convert.ToDouble(value) < Convert.ToDouble(myvalue) Then
                        State = GridConstants.CellState.Down
                    ElseIf Convert.ToDouble(value) = Convert.ToDouble(myvalue) Then
                        State = GridConstants.CellState.Same
                    Else
                        ' Reached only when none of the three comparisons holds, as with NaN.
                        State = GridConstants.CellState.Null
                    End If

                    PreviousState = State

                    myvalue = value
                Else
                    ' Other types store the text as given, with Nothing turned into the blank
                    ' string.
                    If value Is Nothing Then value = SELNEZO.Utilities.g_Blank_String
                    myvalue = value
                End If
            Catch ex As Exception
                Logger.WriteLog(SELNEZO.Utilities.g_Exception_String + ex.ToString())
            End Try
        End Set
    End Property

    Public Property IndicativeValue As String
        Get
            Return myvalue
        End Get
        Set(value As String)
            Try
                If Type = GridConstants.DataType.Price OrElse Type = GridConstants.DataType.ImpliedVol Then

                    If myvalue Is Nothing Then myvalue = SELNEZO.Utilities.g_Zero_String
                    ' Unlike Value, a blank, missing or unknown indicative value clears the stored
                    ' text and leaves State as it was, so the next numeric write compares against
                    ' zero.
                    If value Is Nothing OrElse value = SELNEZO.Utilities.g_Blank_String OrElse value = SELNEZO.Utilities.g_Unknown_String Then
                        myvalue = SELNEZO.Utilities.g_Blank_String
                        Exit Property
                    End If

                    If myvalue = SELNEZO.Utilities.g_Blank_String Then
                        myvalue = SELNEZO.Utilities.g_Zero_String
                    End If

                    If Convert.ToDouble(value) > Convert.ToDouble(myvalue) Then
                        State = GridConstants.CellState.Up
                    ElseIf Convert.ToDouble(value) < Convert.ToDouble(myvalue) Then
                        State = GridConstants.CellState.Down
                    ElseIf Convert.ToDouble(value) = Convert.ToDouble(myvalue) Then
                        State = GridConstants.CellState.Same
                    Else
                        State = GridConstants.CellState.Null
                    End If

                    PreviousState = State

                    myvalue = value
                Else
                    If value Is Nothing Then value = SELNEZO.Utilities.g_Blank_String
                    myvalue = value
                End If
            Catch ex As Exception
                Logger.WriteLog(SELNEZO.Utilities.g_Exception_String + ex.ToString())
            End Try
        End Set
    End Property

    Public Sub New()
        State = GridConstants.CellState.Null
    End Sub

    Public Sub New(ByVal value As String, Optional ptype As GridConstants.DataType = GridConstants.DataType.Text)
        Type = ptype
        State = GridConstants.CellState.Null
        ' A type whose numeric value is -1, given blank text, starts as the unknown string
        ' instead.
        If CInt(ptype) = -1 AndAlso value.Trim() = SELNEZO.Utilities.g_Blank_String Then
            myvalue = SELNEZO.Utilities.g_Unknown_String
        Else
            myvalue = value
        End If
    End Sub

    ''' <summary>
    ''' Copies state, type and stored text; PreviousState and PromptAlert keep their defaults.
    ''' </summary>
    Public Sub New(ByVal pobjMWData As MWData)
        State = pobjMWData.State
        Type = pobjMWData.Type
        myvalue = pobjMWData.myvalue
    End Sub
End Class

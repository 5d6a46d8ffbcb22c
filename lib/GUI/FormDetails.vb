Imports System.Drawing
Imports System.Windows.Forms

Namespace GUI

    ''' <summary>
    ''' The saved place of one window: its name, location and size. StateChanged is True once the
    ''' window has been moved or resized since it was read, so only changed windows are written back.
    ''' </summary>
    Public Class WindowLocationAndSize
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property StateChanged As Boolean

        Public Sub New(ByVal pstrName As String, ByVal pintX As Integer, ByVal pintY As Integer, ByVal pintWidth As Integer, ByVal pintHeight As Integer)
            Name = pstrName
            Location = New Point(pintX, pintY)
            Size = New Size(pintWidth, pintHeight)
        End Sub
    End Class

    ''' <summary>
    ''' The saved places of the windows, keyed by upper-cased window name, as the program reads them
    ''' from the user's database at login and writes them back at logout. A cmpForm takes its place
    ''' from here in SetFormDetails and, when SaveWindowsLocationAndSize is on, puts it back here when
    ''' it closes.
    ''' </summary>
    Public Class FormDetails
        Public Shared WindowsLocationAndSize As Hashtable
        Public Shared SaveWindowsLocationAndSize As Boolean

        Friend Shared Function GetSaved(ByVal pstrName As String) As WindowLocationAndSize
            If WindowsLocationAndSize Is Nothing OrElse String.IsNullOrEmpty(pstrName) Then Return Nothing
            Return TryCast(WindowsLocationAndSize(pstrName.ToUpper()), WindowLocationAndSize)
        End Function

        Friend Shared Sub Save(ByVal pobjForm As Form)
            If WindowsLocationAndSize Is Nothing Then WindowsLocationAndSize = New Hashtable
            Dim lobjPlace As New WindowLocationAndSize(pobjForm.Name, pobjForm.Location.X, pobjForm.Location.Y, pobjForm.Size.Width, pobjForm.Size.Height)
            Dim lobjOld As WindowLocationAndSize = GetSaved(pobjForm.Name)
            lobjPlace.StateChanged = lobjOld Is Nothing OrElse lobjOld.StateChanged OrElse lobjOld.Location <> lobjPlace.Location OrElse lobjOld.Size <> lobjPlace.Size
            WindowsLocationAndSize(pobjForm.Name.ToUpper()) = lobjPlace
        End Sub
    End Class

    Public Class CommonFunctions

        ''' <summary>
        ''' Opens the page in the system's browser. An empty link opens nothing.
        ''' </summary>
        Public Shared Sub ShowWebPage(ByVal pstrUrl As String, ByVal pstrTitle As String)
            If String.IsNullOrEmpty(pstrUrl) Then Return
            Try
                Process.Start(pstrUrl)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("ShowWebPage " & pstrTitle & " " & pstrUrl & ": " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Shows an information box over the owner: the heading above the message, the caption as the
        ''' window's title.
        ''' </summary>
        Public Shared Sub ShowInformationMessage(ByVal pobjOwner As IWin32Window, ByVal pstrMessage As String, ByVal pstrHeading As String, ByVal pstrCaption As String, ByVal penmIcon As MessageBoxIcon)
            Dim lstrText As String = If(String.IsNullOrEmpty(pstrHeading), pstrMessage, pstrHeading & vbCrLf & vbCrLf & pstrMessage)
            MessageBox.Show(pobjOwner, lstrText, pstrCaption, MessageBoxButtons.OK, penmIcon)
        End Sub

        ''' <summary>The colour as an HTML hex text, "#RRGGBB".</summary>
        Public Shared Function ConvertColorToHex(ByVal pobjColor As Color) As String
            Return "#" & pobjColor.R.ToString("X2") & pobjColor.G.ToString("X2") & pobjColor.B.ToString("X2")
        End Function

        ''' <summary>The text of a resource the program does not hold: a placeholder made from the member's name.</summary>
        Public Shared Function GetResourceString() As String
            Return NameOf(GetResourceString)
        End Function
    End Class

End Namespace

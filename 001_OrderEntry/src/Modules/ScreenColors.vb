''' <summary>
''' The colour of the list screens' headings (red, green and blue parts): navy.
''' </summary>
Public Module ScreenColors
    Public Const ForeColorRed As Byte = 0
    Public Const ForeColorGreen As Byte = 0
    Public Const ForeColorBlue As Byte = 128

    ''' <summary>
    ''' Puts a list screen's search panel above its list, the list filling the rest; the screen's
    ''' docking manager, when it has one, takes the panel instead.
    ''' </summary>
    Public Sub setupGrid(ByVal pfrmScreen As Form, ByVal pobjSearchPanel As Control, ByVal pstrTitle As String, ByVal pintRows As Integer, ByVal pobjList As Control, ByVal pobjDockManager As Object)
        If pobjDockManager IsNot Nothing Then Return
        pobjSearchPanel.Dock = DockStyle.Top
        pobjList.Dock = DockStyle.Fill
        pobjList.BringToFront()
    End Sub
End Module

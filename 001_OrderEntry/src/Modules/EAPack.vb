''' <summary>
''' The placing of the smaller screens: centred on the screen in the program's font at the size
''' asked for; and whether profiles are managed (their screens show profile columns).
''' </summary>
Public Module EAPack

    Public ProfileManagement As Boolean

    Public Sub CenterForm(ByVal pfrmScreen As Form, ByVal pdecFontSize As Decimal)
        pfrmScreen.Font = New Font(pfrmScreen.Font.FontFamily, CSng(pdecFontSize))
        Dim lobjArea As Rectangle = Screen.FromControl(pfrmScreen).WorkingArea
        pfrmScreen.StartPosition = FormStartPosition.Manual
        pfrmScreen.Location = New Point(lobjArea.Left + (lobjArea.Width - pfrmScreen.Width) \ 2, lobjArea.Top + (lobjArea.Height - pfrmScreen.Height) \ 2)
    End Sub

End Module

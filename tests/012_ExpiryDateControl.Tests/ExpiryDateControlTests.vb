Imports System.Drawing
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports GUI
Imports Xunit

Public Class ExpiryDateControlTests

    Private Shared Function NewPicker(ByVal pdatToday As Date) As ExpiryDateControl.ExpiryDateControl
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim lobjPicker As New ExpiryDateControl.ExpiryDateControl()
        lobjPicker.Format = "dd-MMM-yyyy"
        lobjPicker.CurrentDate = pdatToday
        Return lobjPicker
    End Function

    Private Shared Function Listed(ByVal pobjPicker As ExpiryDateControl.ExpiryDateControl) As String()
        Return DirectCast(pobjPicker.Controls(0), ComboBox).Items.Cast(Of String)().ToArray()
    End Function

    ' The picker sits on a cmpForm as the contract search forms hold it; the user's choice in its
    ' list is the date it gives and announces.
    <Fact>
    Public Sub PickerOnAFormGivesTheDateChosen()
        Using lobjForm As New cmpForm()
            Dim lobjPicker As ExpiryDateControl.ExpiryDateControl = NewPicker(New Date(2024, 3, 10))
            Dim lstrAnnounced As String = Nothing
            AddHandler lobjPicker.ExpiryDateValueChanged, Sub(s, e) lstrAnnounced = lobjPicker.ExpiryDate
            lobjForm.Controls.Add(lobjPicker)
            lobjForm.Show()
            Application.DoEvents()

            Assert.Equal(New String() {"28-Mar-2024", "25-Apr-2024", "30-May-2024"}, Listed(lobjPicker))
            DirectCast(lobjPicker.Controls(0), ComboBox).SelectedIndex = 1
            Assert.Equal("25-Apr-2024", lobjPicker.ExpiryDate)
            Assert.Equal("25-Apr-2024", lstrAnnounced)
        End Using
    End Sub

    ' Contracts expire on the month's last Thursday: a day after it rolls over to the next month,
    ' across the year's end, and February's last Thursday follows the leap years.
    <Fact>
    Public Sub ListStartsAtTheCurrentExpiryAndRollsOverAfterIt()
        Assert.Equal("28-Mar-2024", Listed(NewPicker(New Date(2024, 3, 28)))(0))
        Assert.Equal("25-Apr-2024", Listed(NewPicker(New Date(2024, 3, 29)))(0))
        Assert.Equal(New String() {"25-Jan-2024", "29-Feb-2024", "28-Mar-2024"}, Listed(NewPicker(New Date(2023, 12, 29))))
        Assert.Equal("22-Feb-1900", Listed(NewPicker(New Date(1900, 2, 1)))(0))
    End Sub

    ' A form of the program reopens where the user left it: SetFormDetails takes the place saved
    ' under its name, and closing puts the new place back for the logout to store.
    <Fact>
    Public Sub FormReopensWhereItWasLeft()
        FormDetails.SaveWindowsLocationAndSize = True
        FormDetails.WindowsLocationAndSize = New Hashtable()
        FormDetails.WindowsLocationAndSize("FRMEXPIRY") = New WindowLocationAndSize("frmExpiry", 40, 50, 320, 200)
        Using lobjForm As New cmpForm()
            lobjForm.Name = "frmExpiry"
            lobjForm.AllowWinStateSave = True
            lobjForm.MyText = "Expiry"
            lobjForm.Controls.Add(New cmpTextbox())
            lobjForm.SetFormDetails()
            lobjForm.Show()
            Application.DoEvents()
            Assert.Equal("Expiry", lobjForm.Text)
            Assert.Equal(New Size(320, 200), lobjForm.Size)

            lobjForm.Location = New Point(60, 70)
            lobjForm.Close()
        End Using
        Dim lobjSaved As WindowLocationAndSize = DirectCast(FormDetails.WindowsLocationAndSize("FRMEXPIRY"), WindowLocationAndSize)
        Assert.Equal(New Point(60, 70), lobjSaved.Location)
        Assert.True(lobjSaved.StateChanged)
    End Sub

End Class

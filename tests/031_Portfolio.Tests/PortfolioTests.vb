Imports System.Windows.Forms
Imports Portfolio
Imports Xunit

Public Class PortfolioTests

    ' A portfolio line whose weightage is over 100 is refused by the portfolio screen with its
    ' message, before anything goes to the server.
    <Fact>
    Public Sub WeightageOver100IsRefused()
        Dim lobjMessages As New List(Of String)
        Dim lobjTimer As New Timer With {.Interval = 50}
        ' Answers each message box the screen shows (the first: no server to list portfolios from).
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lobjBox As Form In Application.OpenForms
                                           If lobjBox.Visible AndAlso lobjBox.Modal Then
                                               lobjMessages.Add(String.Join("|", Texts(lobjBox)))
                                               lobjBox.Close()
                                               Return
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Using lobjForm As New frmPortfolio(Nothing)
            lobjForm.Show()
            Application.DoEvents()
            Dim lobjPortfolios As ComboBox = CType(Find(lobjForm, "cboPortfolios"), ComboBox)
            lobjPortfolios.Items.Add(New ArbitragePortfolio(7, "Nifty pair", 3))
            lobjPortfolios.SelectedIndex = 0
            ' It selects the contract it was saved with ("Next", saved as 3).
            Assert.Equal(2, CType(Find(lobjForm, "cboPContract"), ComboBox).SelectedIndex)
            CType(Find(lobjForm, "cboPContract"), ComboBox).SelectedIndex = 1
            Find(lobjForm, "txtSymbolIndex").Text = "INFY"
            Find(lobjForm, "txtSeries").Text = "EQ"
            Find(lobjForm, "txtWeightage").Text = "150"
            lobjMessages.Clear()
            CType(Find(lobjForm, "btnAddRecord"), Button).PerformClick()
        End Using
        lobjTimer.Dispose()
        Assert.Single(lobjMessages)
        Assert.Contains("The weightage can't be more than 100.", lobjMessages(0))
    End Sub

    Private Shared Function Find(ByVal pobjForm As Form, ByVal pstrName As String) As Control
        Return pobjForm.Controls.Find(pstrName, True)(0)
    End Function

    Private Shared Function Texts(ByVal pobjControl As Control) As IEnumerable(Of String)
        Return {pobjControl.Text}.Concat(pobjControl.Controls.Cast(Of Control).SelectMany(Function(c) Texts(c)))
    End Function
End Class

Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The option tools of the main window, each from the handler its menu item calls, against the
''' stand-in trading server.
''' </summary>
Public Class optTests

    ' The user opens the option calculator from its menu item, types the underlying price, the
    ' strike, the days to expiry, the interest rate and the volatility into its boxes and presses
    ' Calculate: the window shows the call's and the put's fair values and the call's delta.
    <Fact>
    Public Sub TheOptionCalculatorShowsThePricesOfTheValuesTyped()
        Dim lobjShown As New List(Of String)
        Dim lintTicks As Integer
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    lintTicks += 1
                    If lintTicks = 1 Then
                        GetType(frmMDI).GetMethod("mntOptionsCalculator_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pobjMain, Nothing)
                    End If
                    Dim lobjAid As frmOptionAid = Application.OpenForms.OfType(Of frmOptionAid)().FirstOrDefault(Function(f) f.Visible)
                    If lobjAid Is Nothing Then Return lobjWait.Over("the option calculator")
                    lobjAid.nudAssetPrice.Value = 1000
                    lobjAid.txtStrikePrice.Text = "1050"
                    lobjAid.txtExpDays.Text = "45"
                    lobjAid.nudIntRate.Value = 8
                    lobjAid.nudVolatility.Value = 25
                    lobjAid.btnCalulate.PerformClick()
                    lobjShown.AddRange({lobjAid.txtCallFairValue.Text, lobjAid.txtPutFairValue.Text, lobjAid.txtCallDelta.Text})
                    Return True
                End Function)
        End Using
        lobjWait.Check()
        Assert.Equal({"19.31", "59.00", "0.3447"}, lobjShown)
    End Sub

    ' The user opens the span margin report from its menu item: its load asks the server for the
    ' Classic report (1), whose refusal shows; the user picks P1 and presses Refresh, and the report
    ' asks for P1 (2).
    <Fact>
    Public Sub TheSpanMarginReportAsksForTheReportChosen()
        Dim lobjMessages As New List(Of String)
        Dim lintTicks As Integer
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    lintTicks += 1
                    If lintTicks = 1 Then
                        Dim lobjHandler = GetType(frmMDI).GetMethod("mntOptionsSpanMargins_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        pobjMain.BeginInvoke(New System.Action(Sub() lobjHandler.Invoke(pobjMain, Nothing)))
                    End If
                    Dim lobjBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().FullName = "CommonDialog.CustomDialogWindow")
                    If lobjBox IsNot Nothing Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ProgramRun.Buttons(lobjBox).First().PerformClick()
                        Dim lobjReport As frmSpanMarginReport = Application.OpenForms.OfType(Of frmSpanMarginReport)().FirstOrDefault()
                        If lobjMessages.Count = 1 AndAlso lobjReport IsNot Nothing Then
                            lobjReport.BeginInvoke(New System.Action(
                                Sub()
                                    lobjReport.cmbMarket.SelectedIndex = 1
                                    lobjReport.btnRefresh.PerformClick()
                                End Sub))
                        End If
                    End If
                    Return lobjMessages.Count = 2 OrElse lobjWait.Over("the report's two messages")
                End Function)
        End Using
        lobjWait.Check()
        Assert.Equal(2, lobjMessages.Count)
        Assert.Contains("report 1 ", lobjMessages(0))
        Assert.Contains("report 2 ", lobjMessages(1))
    End Sub

End Class

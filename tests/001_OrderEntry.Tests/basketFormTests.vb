Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Runtime.Serialization
Imports CommonFrontEnd.Common
Imports CommonFrontEnd.Model
Imports CommonFrontEnd.View
Imports CommonFrontEnd.ViewModel
Imports Xunit

''' <summary>
''' 026's product basket form (BasketVM), joined to the main window by its product basket menu
''' (CreateProductBasket), against the stand-in trading server. WPF does not run under Mono: the
''' form, its view models and its basket box are made without their constructors (which make WPF
''' elements; the view model gets what its own initializers and constructor set), and the form's
''' showing fails once the menu has joined it.
''' </summary>
Public Class basketFormTests

    Private Shared Function Made(Of T)() As T
        Return CType(FormatterServices.GetUninitializedObject(GetType(T)), T)
    End Function

    ' The user chooses the product Cash, makes the basket ONE of a ZALVITRO scrip and saves it; on
    ' choosing the product again the server lists ONE, and ONE chosen loads its scrip back as saved.
    <Fact>
    Public Sub ABasketMadeAndSavedIsListedAndLoadedBackWithItsScrip()
        Dim lobjListed As New List(Of String), lobjLoaded As New List(Of String), lstrSaved As String = Nothing
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lstrScrip As String = String.Join(LangTags.KeySeparator, BowConstants.BOWDef.EX_ZALVITRO_VALUE, BowConstants.BOWDef.MKT_EQUITY_VALUE, 500)
                    Dim lobjVM As BasketVM = Made(Of BasketVM)()
                    lobjVM.ULD = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
                    lobjVM.ModifyScrip = New Hashtable()
                    lobjVM.BKTList = New DataTable()
                    lobjVM.objBasketList = New ObservableCollection(Of BasketModel)()
                    ' The basket box, a WPF type (late bound here).
                    Dim lobjBox As Object = FormatterServices.GetUninitializedObject(GetType(BasketVM).GetField("cmbBasketId").FieldType)
                    GetType(BasketVM).GetField("cmbBasketId").SetValue(lobjVM, lobjBox)
                    Dim lobjForm As BasketForm = Made(Of BasketForm)()
                    lobjForm.objBasketVM = lobjVM
                    lobjForm.objclientBasketMap = Made(Of ClientBasketMap)()
                    lobjForm.objclientBasketMap.objClientBasketMapVM = Made(Of ClientBasketMapVM)()
                    Settings.objBasketForm = lobjForm
                    Try
                        main.CreateProductBasket()
                    Catch ex As NotSupportedException
                    End Try
                    lobjVM.VMProdIdSelectionChngd = LangTags.Cash
                    lobjVM.BktMode = True
                    lobjBox.Text = "ONE"
                    ' The scrip as the list's Add (ExAddScrips) makes it: exchange, market and scrip code.
                    lobjVM.UpdateBasketGrid(0, New BasketDetails With {.ScripName = "ACME", .UniqueId = lstrScrip})
                    lobjVM.VMUpdateBasket.Execute(Nothing)
                    lobjVM.BktMode = False
                    lobjVM.VMProdIdSelectionChngd = LangTags.FuturePlus
                    lobjVM.VMProdIdSelectionChngd = LangTags.Cash
                    lobjListed.AddRange(lobjVM.BKTList.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(LangTags.BktName))))
                    lobjVM.VMBktIdSelectionChngd = "ONE"
                    lobjLoaded.AddRange(lobjVM.objBasketList.Select(Function(b) b.ScripName0 & " " & b.UniqueIdentifier0 & " " & b.ROWSTATE))
                    lstrSaved = lstrScrip
                    Return True
                End Function)
        End Using
        Assert.Equal({"ONE"}, lobjListed)
        Assert.Equal({"ACME " & lstrSaved & " " & LangTags.Yes}, lobjLoaded)
    End Sub
End Class

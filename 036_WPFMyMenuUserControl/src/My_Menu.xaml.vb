' Declares the public events through which this WPF menu user control reports each menu action to
' whatever subscribes to it. Implementing IComponentConnector lets the WPF markup loader connect
' elements declared in XAML to this class.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports System.Windows.Markup

Partial Class UserControl1
    Inherits UserControl
    Implements IComponentConnector
    ''' <summary>
    ''' Each event has its own delegate type, so a subscriber's handler must match that event's
    ''' delegate signature.
    ''' </summary>
    Public Event Buy_FNOClicked As Buy_FNOClickedEventHandler
    Public Event Sell_FNOClicked As Sell_FNOClickedEventHandler
    Public Event Buy_FastClicked As Buy_FastClickedEventHandler
    Public Event Sell_FastClicked As Sell_FastClickedEventHandler
    Public Event Createbasket_Clicked As Createbasket_ClickedEventHandler
    Public Event PlaceBasketOrder_Clicked As PlaceBasketOrder_ClickedEventHandler
    Public Event OddLots_Clicked As OddLots_ClickedEventHandler
    Public Event Add6A7A_Clicked As Add6A7A_ClickedEventHandler
    Public Event Exercise_Clicked As Exercise_ClickedEventHandler

    ''' <summary>
    ''' Contract-adding actions are split by exchange, one event each, so a subscriber can handle
    ''' each exchange separately.
    ''' </summary>
    Public Event ExerciseDeliveryNCDEX_Clicked As ExerciseDeliveryNCDEX_ClickedEventHandler
    Public Event LatestReports_Clicked As LatestReports_ClickedEventHandler
    Public Event AddScript_Clicked As AddScript_ClickedEventHandler
    Public Event AddContract_Clicked As AddContract_ClickedEventHandler
    Public Event AddZALVITROCurrencyContract_Clicked As AddZALVITROCurrencyContract_ClickedEventHandler
    Public Event AddNSECurrencyContract_Clicked As AddNSECurrencyContract_ClickedEventHandler
    Public Event AddNCDEXContract_Clicked As AddNCDEXContract_ClickedEventHandler
    Public Event AddNMCEContract_Clicked As AddNMCEContract_ClickedEventHandler
    Public Event AddMCXContract_Clicked As AddMCXContract_ClickedEventHandler
    Public Event AddGBOTContracts_Clicked As AddGBOTContracts_ClickedEventHandler
    Public Event DeleteScrip_Clicked As DeleteScrip_ClickedEventHandler
    ''' <summary>
    ''' Minimize and close are declared as events like the menu items, so what they do is left to
    ''' subscribers.
    ''' </summary>
    Public Event Minimize_Clicked As Minimize_ClickedEventHandler
    Public Event NewAlert_Clicked As NewAlert_ClickedEventHandler
    Public Event Close_Clicked As Close_ClickedEventHandler

End Class

''' <summary>
''' The main window's members of the search jobs that no file held.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' The market watch that the main window's security search and market statistics open from
    ''' (its OpenSecuritySearch and OpenMarketStatistics): the active one, else the first market
    ''' watch open in the main window.
    ''' </summary>
    Private ReadOnly Property g_objSecuritySearchObject As frmMultiLegMW
        Get
            If TypeOf ActiveMdiChild Is frmMultiLegMW Then Return CType(ActiveMdiChild, frmMultiLegMW)
            Return MdiChildren.OfType(Of frmMultiLegMW)().FirstOrDefault()
        End Get
    End Property

End Class

Partial Public Class frmProfile
    Inherits GUI.cmpForm

    Friend WithEvents TabProfile As GUI.cmpTabControl
    Friend WithEvents TabPageUserConfig As GUI.cmpTabPage
    Friend WithEvents TabPageProfileDetails As GUI.cmpTabPage
    Friend WithEvents TabPageTradingRights As GUI.cmpTabPage
    Friend WithEvents TabPageContractMargin As GUI.cmpTabPage
    Friend WithEvents TabPageMarkToMarket As GUI.cmpTabPage
    Friend WithEvents TabPageRightsLimits As GUI.cmpTabPage
End Class

Partial Class frmListTrades
    Inherits GUI.cmpForm

End Class

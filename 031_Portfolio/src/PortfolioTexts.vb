''' <summary>The portfolio screen's texts and the index/stock flag of a portfolio's lines.</summary>
Friend Module PortfolioTexts
    ''' <summary>
    ''' Each Const is copied into the code that reads it when that code compiles, so a changed text
    ''' reaches a caller only once the caller is rebuilt.
    ''' </summary>
    Friend Const EMPTY_STRING As String = ""
    Friend Const NAME_CANNOT_BE_EMPTY As String = "The portfolio name can't be empty."
    Friend Const FUTURE_LEG_NOT_SELECTED As String = "Select the future leg."
    Friend Const ID_SHOULD_BE_ONE_OR_GREATER As String = "The portfolio id can't be negative."

    Friend Const vkszSave As String = "Save"
    Friend Const vkszCancel As String = "Cancel"
    Friend Const vkszIndex As String = "INDEX"
    Friend Const vkszRequiresName As String = "Enter the portfolio name."
    Friend Const vkszSavedSuccess As String = "Portfolio saved."
    Friend Const vkszPortfolioEmpty As String = "Select a portfolio."
    ''' <summary>
    ''' Holds the same text as vkszPortfolioEmpty, so the message alone doesn't show which of the
    ''' two checks raised it.
    ''' </summary>
    Friend Const vkszPortfolioSelect As String = "Select a portfolio."
    Friend Const vkszDeletePortfolio As String = "Delete this portfolio?"
    Friend Const vkszDeleteRecord As String = "Delete this line?"
    Friend Const vkszEmptyLine As String = "Select a line first."
    Friend Const vkszEntryDataEmpty As String = "Enter the portfolio, contract, symbol, series and weightage."
    Friend Const vkszWeightageMax As String = "The weightage can't be more than 100."

    ''' <summary>Whether a line is an index or a stock (APDINDEXSTOCKFLAG).</summary>
    Friend Const vkiNotChecked As Integer = 0
    ''' <summary>
    ''' The three flag values 0, 1 and 2 are distinct, so a stored flag matches at most one of them.
    ''' </summary>
    Friend Const vkiIndex As Integer = 1
    Friend Const vkiStock As Integer = 2
End Module

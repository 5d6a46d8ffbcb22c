Imports HTTPRequestHelper

''' <summary>
''' Members that the files of frmBasketTradeDetail use and no file declares: the values of the
''' order request's empty and fixed fields, the suffix of its contract keys, and the session
''' under the name the window calls it by.
''' </summary>
Partial Public Class frmBasketTradeDetail

    Private Const ParamNull As String = ""

    Private Const ParamOne As String = "1"

    Private Const CNULL As Integer = 0

    Private Const CST_SYMBOL_SERIES As String = "CST_SYMBOL_SERIES"

    ''' <summary>The program's session: its title, contract masters, signed-in user, message box and request routine.</summary>
    Private NotInheritable Class FasTrade

        Public Shared ReadOnly Property ApplicationTitle As String
            Get
                Return 큕.Globals.ApplicationTitle
            End Get
        End Property

        Public Shared ReadOnly Property ScriptMaster As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return 큕.Globals.gobjScriptMaster
            End Get
        End Property

        Public Shared ReadOnly Property ApplicationUserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return 큕.Globals.gobjLoginDetails
            End Get
        End Property

        ''' <summary>The program's message box, under the program's title with the window's text as its heading.</summary>
        Public Shared Function ShowMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrHeading As String,
                                              ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
            Return ShowMessages.ShowMessageBox(pobjOwner, pstrText, ApplicationTitle, pstrHeading, pobjButtons, pobjIcon)
        End Function

        Public Shared Function ShowMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String,
                                              ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon) As DialogResult
            Return ShowMessages.ShowMessageBox(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjIcon)
        End Function

        Public Shared Function ShowMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String,
                                              ByVal pstrHeading As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
            Return ShowMessages.ShowMessageBox(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjButtons, pobjIcon)
        End Function

        ''' <summary>Posts a request to the given provider's server (GetDataFromServer, the provider naming the servlet).</summary>
        Public Shared Function SendRequest(ByVal penmProvider As HTTPHelper.TypeOfProvider, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                           Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing,
                                           Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
            Return GetDataFromServer(penmProvider.ToString(), pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

    End Class

End Class

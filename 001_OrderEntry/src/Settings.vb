Imports CommonDialog

''' <summary>
''' The session settings and window registry as the main window's menu routines name them: the main
''' window, the open windows by name and in order, the windows opened once and kept, and the login
''' and server details of the session.
''' </summary>
Public Module Settings

    ''' <summary>The program always runs its windows inside the main window.</summary>
    Public RunningInMDI As Boolean = True
    Public objFrmExchangeTime As frmExchangeTime
    Public objBasketForm As CommonFrontEnd.View.BasketForm
    Public objSpecialHoldings As CommonFrontEnd.View.SpecialHoldings
    Public lstOpenForms As New List(Of GUI.cmpForm)
    ''' <summary>The edition of the program that chooses the market-data console; none is set.</summary>
    Public SoftwareType As String = String.Empty
    ''' <summary>The exchange the exchange-limit window opens for.</summary>
    Public SelectedExchange As String = String.Empty
    Public AppHelpUrl As String = String.Empty
    Public IsTodateExpiry As Boolean
    Public IsTodateStrikePrice As Boolean

    ''' <summary>The open windows by name; the same table as the one the login creates.</summary>
    Public Property htOpenForms As Hashtable
        Get
            If 큕.Globals.ghtOpenForms Is Nothing Then 큕.Globals.ghtOpenForms = New Hashtable()
            Return 큕.Globals.ghtOpenForms
        End Get
        Set(ByVal value As Hashtable)
            큕.Globals.ghtOpenForms = value
        End Set
    End Property

    Public ReadOnly Property objMDIForm As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Public ReadOnly Property LoginInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Public ReadOnly Property ServerDetails As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjUtilityConnParameters
        End Get
    End Property

    Public ReadOnly Property gUserId As String
        Get
            Return If(gobjUtilityLoginDetails Is Nothing, String.Empty, CStr(gobjUtilityLoginDetails.UserId))
        End Get
    End Property

    Public ReadOnly Property gControlBOIds As String
        Get
            Return If(gobjUtilityLoginDetails Is Nothing, String.Empty, gobjUtilityLoginDetails.UserBackOfficeId)
        End Get
    End Property

    Public Sub ShowMessage(ByVal pstrTitle As String, ByVal pstrMessage As String, ByVal pblnIsError As Boolean)
        MyMessage.Show(pstrMessage, pstrTitle, GUI.Constants.MY_TITLE, If(pblnIsError, CustomDialogIcons.Error, CustomDialogIcons.Information))
    End Sub

    ''' <summary>The open window of the type inside the main window, or Nothing.</summary>
    Public Function GetOpenForm(ByVal pobjType As Type) As Form
        If gfrmMDIMain Is Nothing Then Return Nothing
        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType() Is pobjType Then Return objForm
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The market watch menu: the list of the user's market watches, from which one is opened.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pstrFrom As String)
        Dim objForm As frmListMarketWatch = CType(GetOpenForm(GetType(frmListMarketWatch)), frmListMarketWatch)
        If objForm Is Nothing OrElse objForm.IsDisposed Then
            objForm = New frmListMarketWatch()
            objForm.MdiParent = gfrmMDIMain
        End If
        objForm.Show()
        objForm.Activate()
    End Sub

End Module

''' <summary>The names the setting routines pass to tell who called them, and the window names they use.</summary>
Public NotInheritable Class SettingConstant
    Public Const FromMenu As String = "FromMenu"
    Public Const QuoteStrategiesFormName As String = "frmQuoteStrategies"
    Public Const ChangeZALVITROExchangeLimit As String = "Change ZALVITRO Exchange Limit"
    Public Const ChangeNSEExchangeLimit As String = "Change NSE Exchange Limit"
End Class

''' <summary>The program's settings-file names and texts the main window's load reads.</summary>
Public NotInheritable Class MarketView
    Public Const APPSETTING As String = "appSettings"
    Public Const BOTTOM_VISIBLE As String = "BOTTOM_VISIBLE"
    Public Const FalseString As String = "False"
    Public Shared ReadOnly MyTitleBarMessage As String = GUI.Constants.MY_TITLE
End Class

''' <summary>The font families of the screens.</summary>
Public NotInheritable Class FontConstants
    Public Const FontFamilyName As String = "Tahoma"
    ''' <summary>The font of the ticker strips' symbols.</summary>
    Public Const SymbolsForeColor As String = "Tahoma"
End Class

''' <summary>The names of the colour themes.</summary>
Public NotInheritable Class ColorConstants
    Public Const NAME_GRAY As String = "GRAY"
End Class

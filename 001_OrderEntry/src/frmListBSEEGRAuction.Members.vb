''' <summary>
''' Members that the files of frmListBSEEGRAuction use and no file declares.
''' </summary>
Partial Class frmListBSEEGRAuction

    ''' <summary>
    ''' The screen id the designer gives the list before the load sets the exchange's own; a
    ''' placeholder made from its name.
    ''' </summary>
    Friend NotInheritable Class AllScreens
        Friend NotInheritable Class AllScreenIdConstants
            Public Const SCREEN_LIST_AUCTIONS As String = "SCREEN_LIST_AUCTIONS"
        End Class
    End Class

    ''' <summary>
    ''' The program's globals under the names this window reads them by (BOLT.MyGlobal.X): its
    ''' theme's button and screen colours, title, exchange tables, masters, requests and docking;
    ''' and the auction row last chosen in the list.
    ''' </summary>
    Friend NotInheritable Class BOLT
        Friend NotInheritable Class MyGlobal
            ''' <summary>
            ''' Each getter reads its global at the moment of the call and keeps no copy, so a later
            ''' change to the theme globals shows up on the next read.
            ''' </summary>
            Public Shared ReadOnly Property BtnBackColorRed As Integer
                Get
                    Return gintMajorGrade1R
                End Get
            End Property
            Public Shared ReadOnly Property BtnBackColorGreen As Integer
                Get
                    Return gintMajorGrade1G
                End Get
            End Property
            Public Shared ReadOnly Property BtnBackColorBlue As Integer
                Get
                    Return gintMajorGrade1B
                End Get
            End Property
            ''' <summary>
            ''' The screen background comes from the minor colour globals, kept apart from the
            ''' grade-1 values that the button getters above return.
            ''' </summary>
            Public Shared ReadOnly Property ScreenBackColorRed As Integer
                Get
                    Return gintMinorR
                End Get
            End Property
            Public Shared ReadOnly Property ScreenBackColorGreen As Integer
                Get
                    Return gintMinorG
                End Get
            End Property
            Public Shared ReadOnly Property ScreenBackColorBlue As Integer
                Get
                    Return gintMinorB
                End Get
            End Property
            Public Shared ReadOnly Property BOLTTITLE As String
                Get
                    Return gstrMyTitle
                End Get
            End Property
            ''' <summary>
            ''' Both utility getters hand back the global objects themselves, so a caller works on
            ''' the same shared instances as the rest of the program.
            ''' </summary>
            Public Shared ReadOnly Property myUtilsEMS As Utilities.UtilitiesHelper.UtilityEMS
                Get
                    Return gobjUtilityEMS
                End Get
            End Property
            Public Shared ReadOnly Property myCacheContracts As Utilities.UtilitiesHelper.UtilityScript
                Get
                    Return gobjUtilityScript
                End Get
            End Property
            ''' <summary>The main window, which opens the auction's market by price.</summary>
            Public Shared ReadOnly Property FormMarketWatch As frmMDI
                Get
                    Return gfrmMDIMain
                End Get
            End Property
            ''' <summary>
            ''' Unlike the read-only properties, these are writable shared fields, so the last value
            ''' written by any code is what every later reader sees. Until something writes them,
            ''' the strings are Nothing and the integers are 0.
            ''' </summary>
            Public Shared MMT_SYMBOL, MMT_SERIES, MMT_ISIN As String
            Public Shared MMT_SCRIPT_CODE, MMT_MARKET As Integer

            ''' <summary>
            ''' Passes every argument through unchanged and in the same order to GetDataFromServer,
            ''' so the parameter and value arrays must line up as that routine expects.
            ''' </summary>
            Public Shared Sub SendHTTPRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean,
                                              ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String)
                GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
            End Sub

            ''' <summary>
            ''' Forwards all six arguments in order to ShowDockableMsgPnl, which places the form
            ''' with its search panel under the given docking manager.
            ''' </summary>
            Public Shared Sub PositionScreenOnLoad(ByVal pobjForm As ContainerControl, ByVal pobjSearch As GUI.cmpPanel, ByVal pstrTitle As String, ByVal pintDockStyle As Integer,
                                                   ByVal pobjInner As Control, ByVal pobjDockManager As Crownwood.Magic.Docking.DockingManager)
                ShowDockableMsgPnl(pobjForm, pobjSearch, pstrTitle, pintDockStyle, pobjInner, pobjDockManager)
            End Sub

            ''' <summary>
            ''' Looks up an open form by type through Settings.GetOpenForm.
            ''' </summary>
            Public Shared Function GetFormByName(ByVal pobjType As Type) As Form
                Return Settings.GetOpenForm(pobjType)
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Each constant's value is its own name, with one exception: TEXT_COLUMN_SPACE is a single
    ''' space.
    ''' </summary>
    Friend NotInheritable Class TextConstants
        Public Const TEXT_BTN_AUCTION_MBP As String = "TEXT_BTN_AUCTION_MBP"
        Public Const TEXT_BTN_CANCEL As String = "TEXT_BTN_CANCEL"
        Public Const TEXT_BTN_FIND As String = "TEXT_BTN_FIND"
        Public Const TEXT_BTN_MODIFY As String = "TEXT_BTN_MODIFY"
        ''' <summary>
        ''' A literal space, unlike the keys around it, which spell out their own names.
        ''' </summary>
        Public Const TEXT_COLUMN_SPACE As String = " "
        Public Const TEXT_EMPTY_STRING As String = "TEXT_EMPTY_STRING"
        Public Const TEXT_EQUITY As String = "TEXT_EQUITY"
        Public Const TEXT_LABEL_ISIN As String = "TEXT_LABEL_ISIN"
        Public Const TEXT_LABEL_MARKET_WATCH_SERIES As String = "TEXT_LABEL_MARKET_WATCH_SERIES"
        Public Const TEXT_LABEL_SERIES As String = "TEXT_LABEL_SERIES"
        Public Const TEXT_LABEL_SYMBOL_COLUMN As String = "TEXT_LABEL_SYMBOL_COLUMN"
        Public Const TEXT_LIST_AUCTION As String = "TEXT_LIST_AUCTION"
        Public Const __TEXT_ERROR_IN_BUSINESSRESPONSE As String = "__TEXT_ERROR_IN_BUSINESSRESPONSE"
        Public Const __TEXT_ERROR_IN_POPULATELSTVWLISTAUCTIONS As String = "__TEXT_ERROR_IN_POPULATELSTVWLISTAUCTIONS"
    End Class

    ''' <summary>
    ''' Both message keys are strings equal to their constant names.
    ''' </summary>
    Friend NotInheritable Class UserMessagesConstants
        Public Const USER_MSG_SELECT_AUCTION As String = "USER_MSG_SELECT_AUCTION"
        Public Const USER_MSG_SELECT_SINGLE_AUCTION As String = "USER_MSG_SELECT_SINGLE_AUCTION"
    End Class

End Class

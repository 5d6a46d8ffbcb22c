''' <summary>
''' Members that the files of FrmMTMBlockedUser use and no file declares.
''' </summary>
Partial Public Class FrmMTMBlockedUser

    ''' <summary>The caption of the window's messages.</summary>
    Friend Const GetByKeepinginConfigVals As String = "GetByKeepinginConfigVals"
    ''' <summary>Requests go to the application server itself; no alternate service is set.</summary>
    Friend Const UseAlternateService As Boolean = False
    ''' <summary>The net position opens as the plain book, not the consolidated one.</summary>
    Friend Const ConsolidatedScreenEnabled As Boolean = False

    Private Shared ReadOnly Property objExchangeManager As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    ''' <summary>The open windows by name, among them the net position.</summary>
    Private Shared ReadOnly Property FormInstanceNetPosition As Hashtable
        Get
            Return Settings.htOpenForms
        End Get
    End Property

    ''' <summary>The session's window settings under the names that the window reads.</summary>
    Private NotInheritable Class ModGlobalVariables
        Public Const IsTabControlHotkeyEnabled As Boolean = False
        ''' <summary>The window that owns the windows opened from the tab control's hot keys: the main window.</summary>
        Public Shared ReadOnly Property ConinuousOnOrderInfoForm As Form
            Get
                Return gfrmMDIMain
            End Get
        End Property
        Public Shared ReadOnly Property FormInstanceNetPosition As Hashtable
            Get
                Return Settings.htOpenForms
            End Get
        End Property
    End Class

    ''' <summary>Posts a request to the application server.</summary>
    Private Shared Function SendDataByServiceName(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                                  ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Private Shared Function SendDataByAlternateService(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                                       ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return SendDataByServiceName(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

End Class

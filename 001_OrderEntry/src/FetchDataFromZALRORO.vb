Option Explicit On
Option Strict Off

Imports RecordSplitter
Imports Infrastructure

''' <summary>
''' This class is usd for Fteching data from ZALRORO 
''' and Firing event to update the data in the form.
''' This class is invoked using new thread and pass control to same method.
''' After fetching data it raises event. 
''' </summary>
''' <remarks></remarks>
Public Class FetchDataFromZALRORO

#Region " --Member Variables-- "
    ''' <summary>
    ''' Represents Where Clause for fetching data
    ''' </summary>
    ''' <remarks></remarks>
    Private _strWhereClause As String

    ''' <summary>
    ''' Represents RecordHandler object containing selected user data.
    ''' </summary>
    ''' <remarks></remarks>
    Private _objRecordHelper As RecordHelper
    '''<summary>
    ''' Represent screen object containing where clause to fetch specific data
    ''' </summary>
    ''' <remarks></remarks>
    Private _objScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Represents the instance of thread
    ''' </summary>
    ''' <remarks></remarks>
    Private _objThreadInstance As System.Threading.Thread
#End Region

#Region " --Events-- "
    ''' <summary>
    '''  
    ''' </summary>
    ''' <param name="pstrListMessage"></param>
    ''' <param name="pobjClassInstance"></param>
    ''' <param name="pobjThreadInstance"></param>
    ''' <remarks>The Value returned from the end call back method</remarks>
    Public Event ReturnZALROROData(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadInstance As System.Threading.Thread)
#End Region

#Region " -- Properties -- "
    ''' <summary>
    ''' Represent the where clause for fetching data.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WhereClause() As String
        Get
            Return _strWhereClause
        End Get
        Set(ByVal pstrWhereClause As String)
            _strWhereClause = pstrWhereClause
        End Set
    End Property

    ''' <summary>
    ''' Represents the RecordHelper object containing currently selected user record.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RecordHelper() As RecordHelper
        Get
            Return _objRecordHelper
        End Get
        Set(ByVal value As RecordHelper)
            _objRecordHelper = value
        End Set
    End Property

    ''' <summary>
    ''' Represents the Screen Object containing where clause to fetch data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Screen() As LocalDb.ScreenSQL
        Get
            Return _objScreen
        End Get
        Set(ByVal value As LocalDb.ScreenSQL)
            _objScreen = value
        End Set
    End Property
#Region "Responsible for passing instance of thread on which 	     start to call the object of this class"
    ''' <summary>
    ''' Method to pass the instance of thread            from which start to call the object of this class
    ''' </summary>
    ''' <param name="pobjThreadInstance"></param>
    ''' <remarks></remarks>
    Public Sub ThreadInstance(ByRef pobjThreadInstance As System.Threading.Thread)
        ' Stored only so that ReturnZALROROData can hand the thread back to the subscriber.
        _objThreadInstance = pobjThreadInstance
    End Sub
#End Region

#End Region

#Region "Constructor for class 	     FetchDataFromZALRORO"
    ''' <summary>
    ''' Constructor for class FetchDataFromZALRORO
    ''' </summary>
    ''' <param name="pstrWhereClause"></param>
    ''' <param name="pobjRecordHelper"></param>
    ''' <param name="pobjScreen"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordHelper, ByVal pobjScreen As LocalDb.ScreenSQL)

        ' The thread is not set here; without a ThreadInstance call, the event passes Nothing as
        ' the thread.
        _strWhereClause = pstrWhereClause
        _objRecordHelper = pobjRecordHelper
        _objScreen = pobjScreen

    End Sub

#End Region

#Region "--Exposed Public Methods--"
    ''' <summary>
    ''' Exposed method which can be called from another Screen.
    ''' WhereClause property should be set before calling this method.
    ''' This method will invoke ProcessHeaderData method of ScreenSQL to fetch data from ZALRORO.
    ''' </summary>
    Public Sub GetData()

        Try
            Dim plstrData As String
            ' Locking the ScreenSQL serialises ProcessHeaderData and the FullData read across all
            ' fetches that share that instance, so one fetch cannot read another's result.
            SyncLock If(CObj(_objScreen), Me)
                If _objScreen IsNot Nothing Then
                    _objScreen.ProcessHeaderData(_strWhereClause, _objRecordHelper)
                    plstrData = _objScreen.FullData
                Else
                    plstrData = String.Empty
                End If
            End SyncLock

            ' Raised outside the lock on the thread that ran GetData, so a form handler must
            ' marshal to its UI thread.
            RaiseEvent ReturnZALROROData(plstrData, Me, _objThreadInstance)

        Catch ex As Exception
            ' On failure the event is not raised, and subscribers get no callback.
            Logger.WriteLog("Error Message in GetData: " & ex.Message)
        End Try

    End Sub
#End Region

End Class

Imports Utilities

''' <summary>
''' Event data for a script search, also exposed as ISearchEventArgs so handlers can read it without
''' this class. The constructor stores all three values as given, with no null checks. Every
''' property stays settable afterwards.
''' </summary>
Public Class SearchEventArgs
    Inherits EventArgs
    Implements ISearchEventArgs

    Private m_objScript As ScriptCollection
    Private m_objCaller As Object
    ''' <summary>
    ''' Starts empty, but the constructor always overwrites it, so passing Nothing leaves it
    ''' Nothing.
    ''' </summary>
    Private m_strReceiveScripFuncName As String = String.Empty

    ''' Summary: Constructor
    Public Sub New(ByVal pobjScript As ScriptCollection, ByVal pobjCaller As Object, ByVal pstrReceiveScripFuncName As String)
        m_objScript = pobjScript
        m_objCaller = pobjCaller
        m_strReceiveScripFuncName = pstrReceiveScripFuncName
    End Sub

    ''' <SUMMARY> DB script collection </SUMMARY>
    Public Property Script() As ScriptCollection Implements ISearchEventArgs.Script
        Get
            Return m_objScript
        End Get
        Set(ByVal value As ScriptCollection)
            m_objScript = value
        End Set
    End Property

    ''' <SUMMARY> Search Form (source of event) </SUMMARY>
    Public Property Caller() As Object Implements ISearchEventArgs.Caller
        Get
            Return m_objCaller
        End Get
        Set(ByVal value As Object)
            m_objCaller = value
        End Set
    End Property


    ''' <SUMMARY> Name of the function of the form which raised the event and which is called back 
    ''' after searching is finished.</SUMMARY>
    Public Property ReceiveScripFuncName() As String Implements ISearchEventArgs.ReceiveScripFuncName
        Get
            Return m_strReceiveScripFuncName
        End Get
        Set(ByVal value As String)
            m_strReceiveScripFuncName = value
        End Set
    End Property

End Class

' Maps class names to IScript implementations found by reflection and builds instances of them on
' request. The shared constructor scans the executing assembly once, before first use, and stores
' each implementing type under its upper-cased simple name. CreateInstance upper-cases its
' argument before the lookup, so matching ignores case. A name that is not found yields a
' TempScript rather than Nothing.
Option Strict On
Option Explicit On

Imports Utilities
Public Class IScripFactory

    Private Shared sTypes As Dictionary(Of String, Type)

    Shared Sub New()
        InitIScripts()
    End Sub

    Private Shared Sub InitIScripts()
        sTypes = New Dictionary(Of String, Type)()
        Dim types() As Type = Reflection.Assembly.GetExecutingAssembly.GetTypes()
        For Each t As Type In types
            ' GetInterface matches by the interface's full name. Two types whose upper-cased
            ' simple names match, even in different namespaces, make Add throw and the type
            ' initializer fail.
            If t.GetInterface(GetType(IScript).ToString()) IsNot Nothing Then
                sTypes.Add(t.Name.ToUpper(), t)
            End If
        Next
    End Sub

    Public Shared Function CreateInstance(ByVal pstrClassType As String) As IScript
        ' pstrClassType must not be Nothing, since ToUpper is called on it before any check.
        Dim l_Type As Type = GetIScripType(pstrClassType.ToUpper())
        If l_Type Is Nothing Then
            Return New TempClass.TempScript
        Else
            ' Passing True lets Activator use a non-public parameterless constructor.
            Return TryCast(System.Activator.CreateInstance(l_Type, True), IScript)
        End If
    End Function

    Private Shared Function GetIScripType(ByVal name As String) As Type
        If sTypes.ContainsKey(name) Then
            Return sTypes(name)
        End If
        Return Nothing
    End Function

End Class

Namespace Global.TempClass
''' <summary>
''' It implements IScript in this same assembly, so the scan also registers it under TEMPSCRIPT.
''' </summary>
Friend Class TempScript
    Implements IScript

    Public Property Id As Long Implements IScript.Id
    Public Property ExchangeId As Integer Implements IScript.ExchangeId
    Public Property MarketId As Integer Implements IScript.MarketId
    Public Property Name As String Implements IScript.Name
    Public Property SequenceId As Long Implements IScript.SequenceId
    Public Property Symbol As String Implements IScript.Symbol
    Public Property Token As Long Implements IScript.Token
    Public Property Group As String Implements IScript.Group
    Public Property T1SettlementType As String Implements IScript.T1SettlementType
    Public Property TickSize As Long Implements IScript.TickSize
    Public Property BoardLotQuantity As Long Implements IScript.BoardLotQuantity
    Public Property State As Integer Implements IScript.State
    Public Property Stage As String Implements IScript.Stage
    Public Property defaultDQ As String Implements IScript.defaultDQ
    Public Property defaultQTY As String Implements IScript.defaultQTY
    Public Property defaultPrice As String Implements IScript.defaultPrice
    Public Property defaultProtPer As String Implements IScript.defaultProtPer
    Public Property IsDefaultOrdSettings As Boolean Implements IScript.IsDefaultOrdSettings
    Public Property DecimalLocator As Integer Implements IScript.DecimalLocator
    Public Property BCNID As Long Implements IScript.BCNID
    Public Property NCNID As Long Implements IScript.NCNID
    ''' <summary>
    ''' Every property is a value type or a string, so changes made to the MemberwiseClone copy do
    ''' not reach the original.
    ''' </summary>
    Public Function Clone() As Object Implements IScript.Clone
        Return Me.MemberwiseClone()

    End Function
End Class
End Namespace

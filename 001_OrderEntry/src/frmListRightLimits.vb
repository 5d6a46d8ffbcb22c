Public Class frmListRightLimits

#Region "Close Form Events"
    Public Event FormClosing1() 'Be aware what is called when user click on X on the form and [X] close all (or close session)
    Public Event FormClosing2() 'Be Aware this event define close form and their child!!! (So this event will not be raised when session ended)
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must run after InitializeComponent, which creates ctlListRightLimits.
        SetParameters()
    End Sub
#End Region

#Region "Methods"
    Private Sub SetParameters()
        ctlListRightLimits.GetParentForm = Me
        ctlListRightLimits.IsMdiChild = True
        ctlListRightLimits.ProfileVisible = GlobalCode.g_IsRunningBackOfficeServer
        ' Each list form builds and wires its own detail form here, once, at construction.
        Dim objRightLimits As New frmRightsLimits
        'Close Child Form when ParentForm is Close
        AddHandler FormClosing1, AddressOf ctlListRightLimits.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf objRightLimits.ParentFormClosing

        ' The list and the detail form hold references to each other.
        ctlListRightLimits.CalledForm = objRightLimits
        objRightLimits.ListRightsLimits = ctlListRightLimits
        ctlListRightLimits.RightsLimits = objRightLimits.ctlRightsLimits
        ' Must follow the previous line, which supplies the control this sets.
        ctlListRightLimits.RightsLimits.ProfileVisible = GlobalCode.g_IsRunningBackOfficeServer
    End Sub
#End Region

#Region "Properties"
    Public WriteOnly Property SetIDToRightLimit() As String
        Set(ByVal Value As String)
            If Not ctlListRightLimits Is Nothing Then
                ctlListRightLimits.SetID = Value
            End If
        End Set
    End Property

    Public WriteOnly Property IsOpenRightLimit() As String
        Set(ByVal Value As String)
            If Not ctlListRightLimits Is Nothing Then
                ctlListRightLimits.DefaultOpenSelectedID(Value)
            End If
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Order matters: the list control hears the close first, then the linked detail form is
    ''' closed.
    ''' </summary>
    Private Sub FormsClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub
#End Region

End Class

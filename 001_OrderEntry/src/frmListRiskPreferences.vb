' Hosts a risk-preferences list control alongside a companion frmRiskPreferences form that is
' created at construction, and links the two so each references the other. Closing this form
' raises two events in a fixed order: the list control is notified first, then the companion form.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports Utilities.Classes
Imports UserConfiguration


Public Class frmListRiskPreferences

    'Put in constructor as I am actually creating one from here.
    Public Sub New()
        MyBase.New()
        'Initialize the form
        InitializeComponent()
        ' This must follow InitializeComponent, because CreateNewProfile dereferences
        ' ctlListRiskPreferences.
        CreateNewProfile()
    End Sub

    Public Delegate Sub FormClosing1EventHandler()

    Public Event FormClosing1 As FormClosing1EventHandler

    Public Delegate Sub FormClosing2EventHandler()

    Public Event FormClosing2 As FormClosing2EventHandler

    Private Sub CreateNewProfile()
        Me.ctlListRiskPreferences.GetParentForm = Me
        Me.ctlListRiskPreferences.IsMdiChild = True
        Me.ctlListRiskPreferences.ProfileVisible = gblnUseProfiles
        Dim objRiskPref As New frmRiskPreferences
        ' The companion form exists only through these handlers and the control's CalledForm
        ' reference.
        AddHandler FormClosing1, AddressOf Me.ctlListRiskPreferences.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf objRiskPref.ParentFormClosing
        Me.ctlListRiskPreferences.CalledForm = objRiskPref
        objRiskPref.ListRiskPreferences = Me.ctlListRiskPreferences
        Me.ctlListRiskPreferences.RiskPreferences = objRiskPref.ctlRiskPreferences
        Me.ctlListRiskPreferences.RiskPreferences.ProfileVisible = gblnUseProfiles
    End Sub

    Public WriteOnly Property SetIDToRiskLimit() As String
        Set(ByVal Value As String)
            ' When the control is absent, the value is silently dropped.
            If ReferenceEquals(Me.ctlListRiskPreferences, Nothing) = False Then
                Me.ctlListRiskPreferences.SetID = Value
            End If
        End Set
    End Property

    Private Sub frmListRiskPreferences_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The list control's handler runs before the companion form's handler.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()

    End Sub
End Class

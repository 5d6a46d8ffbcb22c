' Holds the form's panel fields and status flags, builds the controls when constructed, and frees
' the component container when the form is disposed.
Option Explicit On
Option Infer Off

Imports System.ComponentModel

Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents CmpPanel3 As GUI.cmpPanel
    Friend WithEvents CmpPanel4 As GUI.cmpPanel
    Friend WithEvents CmpPanel5 As GUI.cmpPanel
    Friend WithEvents CmpPanel6 As GUI.cmpPanel
    Public gblnAlreadyAddedAdvSearch As Boolean = False
    Private components As IContainer
    ''' <summary>
    ''' Created with the form instance, before the constructor body runs InitializeComponent.
    ''' </summary>
    Private _vBWKGetAdjustedOption As BackgroundWorker = New BackgroundWorker
    Private blnSearchInprogress As Boolean = False
    Private blnAddButtonClicked As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container can be Nothing when no components were added, so it is checked first.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs for both managed and finalizer disposal, so the base form always cleans up.
        MyBase.Dispose(disposing)
    End Sub

End Class

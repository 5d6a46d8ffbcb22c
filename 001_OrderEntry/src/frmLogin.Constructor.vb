' Builds and disposes the login form, which holds fixed-size string arrays, SecureString buffers
' for old and new passwords, two path fields filled by a.fn.GetIniFilePath(), and a multicast
' settings form created with it.
Imports System.Security
Imports Constants
Imports GUI
Imports SocketConnection

Partial Public Class frmLogin
    Inherits GUI.cmpForm

    ''' <summary>
    ''' A VB bound of 20 gives 21 elements, indices 0 to 20.
    ''' </summary>
    Dim mstrQuoteParamsEQ(20) As String
    Dim mstrQuoteParamsCURR(20) As String

    Public mstrParameterValues1() As String = New String(8) {}
    Public mstrParameterNames1() As String = New String(8) {}

    Public mstrParameterValues2() As String = New String(6) {}
    Public mstrParameterNames2() As String = New String(6) {}

    Private m_SecureOldPassword As New System.Security.SecureString
    Private m_SecureNewPassword As New System.Security.SecureString
    Private m_strIniFilePath As String = a.fn.GetIniFilePath()
    Private m_strUserDrive As String = a.fn.GetIniFilePath()

    Public objFrmMulticast As New frmMulticastSettings

    Public Sub New()

        InitializeComponent()
        ' Set after InitializeComponent so it overrides the designer's height.
        Me.Height = 360

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on explicit disposal, not from finalization.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class 'end of class frmLogin

Imports System.ServiceModel.Security.Tokens
Imports BOExceptionHandler
Imports Constants
Imports EncryptionAndSecurity
Imports Utilities
Imports WPFCustomMessageBox
Imports Infrastructure

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Events"

#Region "Dash Board"
#End Region

#End Region

End Class

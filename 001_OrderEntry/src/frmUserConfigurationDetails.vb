' Hosts the user-configuration details control as an MDI child, passing it this form,
' objStocksFromServer, objBusinessLogic and the stored list when the form loads.
Partial Public Class frmUserConfigurationDetails

    Private m_ListUserConfiguration As UserConfiguration.ListUserConfiguration

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property ListUserConfiguration() As UserConfiguration.ListUserConfiguration
        Set(ByVal value As UserConfiguration.ListUserConfiguration)
            ' The list is only held here until Load copies it to the control, so it must be set
            ' before the form is first shown.
            m_ListUserConfiguration = value
        End Set
    End Property

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

    Private Sub frmUserConfigurationDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ctlUserConfigurationDetails
            .GetParentForm = Me
            .GetDataFromServer = objStocksFromServer
            .BusinessLayer = objBusinessLogic
            .IsMdiChild = True
            .ListUserConfiguration = m_ListUserConfiguration
        End With
    End Sub
End Class

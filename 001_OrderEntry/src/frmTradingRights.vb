' Hosts a trading-rights user control as an MDI child, passing it a list the caller supplies
' before the form loads and registering the form with FormController.
Imports Constants.FormConstants
Public Class frmTradingRights

    Private m_ListTradingRights As UserConfiguration.ListTradingRights

    Private Sub frmUserConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Setting User Configuration
        ctlTradingRights.GetParentForm = Me
        ctlTradingRights.IsMdiChild = True

        ' m_ListTradingRights is only set through the write-only ListTradingRights property, so
        ' callers assign it before showing the form.
        ctlTradingRights.ListTradingRights = m_ListTradingRights


        ctlTradingRights.ListTradingRights.ProfileVisible = FormController.AllowProfile
        FormController.AddForm(Me, 8.25D)

    End Sub

    Public ReadOnly Property TradingRightsControl() As UserConfiguration.TradingRights
        Get
            Return ctlTradingRights
        End Get
    End Property

    Public WriteOnly Property ListTradingRights() As UserConfiguration.ListTradingRights
        Set(ByVal value As UserConfiguration.ListTradingRights)
            m_ListTradingRights = value
        End Set

    End Property

    ''' <summary>
    ''' Lets a parent form close this child form.
    ''' </summary>
    Public Sub ParentFormClosing()
        Close()
    End Sub
End Class

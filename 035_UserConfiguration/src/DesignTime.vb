''' <summary>
''' The tests the screens make in Load before they reach the utility instances, the server and
''' the local database: each is True only while the forms designer hosts the control (the
''' LicenseManager's usage mode), where none of these is to be reached.
''' </summary>
Friend NotInheritable Class SecurityHelper
    Friend Shared ReadOnly Property IsTradingPC As Boolean
        Get
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property
End Class

Friend NotInheritable Class CommonConfiguration
    Friend Shared ReadOnly Property IsPelralixScreen As Boolean
        Get
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property
End Class

Friend NotInheritable Class Licensing_Protection
    Friend Shared Function L1Displaytext() As Boolean
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
    End Function
End Class

Option Strict Off
Option Explicit On

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Friend Class frmListRiskPrefrences

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("frmListRiskPrefrences", GetType(frmListRiskPrefrences).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property ctlListRightLimits_DefaultModifiers() As Global.System.CodeDom.MemberAttributes
        Get
            Dim obj As Object = ResourceManager.GetObject("ctlListRightLimits.DefaultModifiers", resourceCulture)
            Return CType(obj,Global.System.CodeDom.MemberAttributes)
        End Get
    End Property

    Friend Shared ReadOnly Property ctlListRightLimits_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("ctlListRightLimits.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property

    Friend Shared ReadOnly Property ctlListRightLimits_Modifiers() As Global.System.CodeDom.MemberAttributes
        Get
            Dim obj As Object = ResourceManager.GetObject("ctlListRightLimits.Modifiers", resourceCulture)
            Return CType(obj,Global.System.CodeDom.MemberAttributes)
        End Get
    End Property
End Class

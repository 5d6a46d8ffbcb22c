Imports System.Windows.Markup
Imports Infrastructure
Imports System.Xml.XPath
Imports Microsoft.Windows.Controls.Ribbon

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    Implements IComponentConnector

    <System.Diagnostics.DebuggerNonUserCode()>
    <System.CodeDom.Compiler.GeneratedCode("PresentationBuildTasks", "4.0.0.0")>
    Public Sub InitializeComponent() Implements IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        Dim resourceLocator As New System.Uri(StringResources.StringTable.ComponentUri(), System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocator)
    End Sub

End Class

''' <summary>
''' Builds the form's controls in the constructor, then calls ctlListUserLicence.Initialize when the
''' form loads, after that control exists.
''' </summary>
Public Class frmUserLicence
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmUserLicence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlListUserLicence.Initialize()
    End Sub


End Class

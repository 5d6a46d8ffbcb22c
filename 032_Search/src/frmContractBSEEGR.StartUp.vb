''' <summary>
''' The members the form's other parts name and none holds: the indicator pictures it disposes, its
''' start-up, and the page whose fields show the contract.
''' </summary>
Partial Public Class frmContractBSEEGR
    Inherits GUI.cmpForm

    Private _indicatorList As ImageList

    Private Sub InitializeForm()
        mMapAlphabetKeys()
    End Sub

    Private Function mGetContainer() As Object
        Return _tpg_cmp_tpg_ContractMaintenance
    End Function
End Class

''' <summary>
''' Wraps the ctlContractMargin control, exposed through ContractMargin. Callers must set
''' ListContractMargin before the form loads, because Load copies the stored list into the control,
''' together with this form as parent, the MDI-child flag and the EAPack.ProfileManagement
''' visibility. A parent can close the form through ParentFormClosing.
''' </summary>
Public Class frmContractMargin
    Inherits GUI.cmpForm

    Private m_ListContractMargin As UserConfiguration.ListContractMargin

    Private Sub frmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ContractMargin.GetParentForm = Me
        ContractMargin.IsMdiChild = True
        ContractMargin.ListContractMargin = m_ListContractMargin
        ContractMargin.ProfileVisible = EAPack.ProfileManagement
        EAPack.CenterForm(Me, 8.25D)
    End Sub
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

    Public ReadOnly Property ContractMargin() As UserConfiguration.ContractMargin
        Get
            Return ctlContractMargin
        End Get
    End Property


    Public WriteOnly Property ListContractMargin() As UserConfiguration.ListContractMargin
        Set(ByVal Value As UserConfiguration.ListContractMargin)
            m_ListContractMargin = Value
        End Set
    End Property
End Class

' Hosts a mark-to-market list control and, at construction, links it both ways to a new
' frmMarkToMarket child, sharing the child's MarkToMarket object and the common ProfileVisible
' setting; closing this form relays the close to both.
Imports UserConfiguration

Public Class frmListMTM

   Public Sub New()
      MyBase.New()
      'This call is required by the Windows Form Designer.
      InitializeComponent()
      'Add any initialization after the InitializeComponent() call.
      AddNEHFunc()
   End Sub

#Region " Closing Events "
   Public Event FormClosing1()
#End Region
#Region " Closing Events "
   Public Event FormClosing2()
#End Region

   Private Sub AddNEHFunc()
      Dim Child1 As New frmMarkToMarket
      AddHandler FormClosing1, AddressOf ctlListMarkToMarket.MainFormIsActuallyClosed
      AddHandler FormClosing2, AddressOf Child1.ParentFormClosing
      Child1.ListMarkToMarket = Me.ctlListMarkToMarket
      Me.ctlListMarkToMarket.CalledForm = Child1
      Me.ctlListMarkToMarket.MarkToMarket = Child1.MarkToMarket
      Me.ctlListMarkToMarket.GetParentForm = Me
      Me.ctlListMarkToMarket.IsMdiChild = True
      Me.ctlListMarkToMarket.ProfileVisible = msCommon.ProfileVisible
      Me.ctlListMarkToMarket.MarkToMarket.ProfileVisible = msCommon.ProfileVisible
   End Sub

   Private Sub _Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
      ' The list control's handler runs before the child form's, since FormClosing1 is raised
      ' first.
      RaiseEvent FormClosing1()
      RaiseEvent FormClosing2()
   End Sub

End Class

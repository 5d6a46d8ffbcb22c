''' <summary>
''' Members that the files of frmPartialSquareOffQtyForm use and no file declares.
''' </summary>
Partial Class frmPartialSquareOffQtyForm

    Friend GlobalMembers As Object

End Class

''' <summary>
''' Members that the files of frmPartialSquareOffQtyForm use and no file declares.
''' </summary>
Partial Class frmPartialSquareOffQtyForm

    Friend NotInheritable Class GlobalMembers
        Public Const THEMES As String = "THEMES"
        Public Shared strFont As String = Utilities.ScreensConstants.DefaultFontFamilyName
        Public Shared strQtySholdBeGreater As Object
        Public Shared strQtySholdBeLess As Object
        Public Shared strRemoveKeySkipWord As Object
    End Class

End Class

''' <summary>
''' Members that the files of frmInstitutionalReason use and no file declares.
''' </summary>
Partial Public Class frmInstitutionalReason

    ''' <summary>
    ''' The screen's texts, control names and font as its files read them under Constants (texts as
    ''' placeholders made from each name).
    ''' </summary>
    Friend NotInheritable Class Constants
        Public Const FontMain As String = GUI.Constants.MY_FONT
        Public Const CbovalPlacedOfficeReason As String = "CbovalPlacedOfficeReason"
        Public Const CbovalExecutedOfficeReason As String = "CbovalExecutedOfficeReason"
        Public Const CbovalPlacedInstitutionalReason As String = "CbovalPlacedInstitutionalReason"
        Public Const CbovalExecutedInstitutionalReason As String = "CbovalExecutedInstitutionalReason"
        Public Const MsgPleaseSelectReason As String = "MsgPleaseSelectReason"
        Public Const vbINSTITUTIONALREASON As String = "vbINSTITUTIONALREASON"
        Public Const vbREASON As String = "vbREASON"
        Public Const vbOK As String = "vbOK"
        Public Const vbCANCEL As String = "vbCANCEL"
        Public Const vblblNote As String = "lblNote"
        Public Const vbblNote As String = "frmInstitutionalReason"
        Public Const vbbtnOK As String = "btnOK"
        Public Const vbbtnCancel As String = "btnCancel"
        Public Const vbcboReason As String = "cboReason"
    End Class

End Class

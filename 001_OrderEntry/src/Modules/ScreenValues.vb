''' <summary>
''' Values of the namespace Constants that the screens read unqualified under it and no part holds:
''' the record and field separators of the lists (the RecordSplitter's own), the marks and defaults
''' of the screens, and their texts (placeholders made from each name).
''' </summary>
Namespace Constants
    Friend Module ScreenValues
        Public Const CSV_FIELD_DELIM As String = RecordSplitter.Delimiters.FieldDelimiter
        Public Const CSV_REC_DELIM As String = RecordSplitter.Delimiters.RecordDelimiter
        Public Const INIT As String = ""
        Public Const NEGONE As String = "-1"
        Public Const NEGOTIATING As String = "NEGOTIATING"
        Public Const Owner As String = "Owner"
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
    End Module
End Namespace

''' <summary>
''' The texts and names of the export screen, and the program ids of the Office applications it
''' exports to.
''' </summary>
Public Module StringLibarary
    Public Const STR_EXCEL_APPLICATION As String = "Excel.Application"
    Public Const STR_WORD_APPLICATION As String = "Word.Application"
    Public Const FONT_TAHOMA As String = "Tahoma"

    Public Const STR_EXCEL As String = "Excel"
    Public Const STR_EXPORT As String = "Export to"
    Public Const STR_OK As String = "OK"
    Public Const STR_LBLEXPORTSTATUS As String = "Exporting..."
    Public Const STR_EX_TITLE As String = "Export Data"
    Public Const STR_NAME_FORM_EX As String = "frmExport"
    Public Const STR_NAME_GROUPLIST As String = "grpList"
    Public Const STR_NAME_RBEXCEL As String = "rbExcel"
    Public Const STR_NAME_RBWORD As String = "rbWord"
    Public Const STR_NAME_BTNEXPORT As String = "btnExport"
    Public Const STR_NAME_PBAR As String = "pbar"
    Public Const STR_NAME_LBLEXPORTSTATUS As String = "lblExportStatus"

    Public Const STR_EXPORTNAME As String = "Exported by: "
    Public Const STR_EXPORTDATE As String = "Export date: "
    Public Const STR_MID As String = " - "
    ''' <summary>A row holding this text (a totals row) is written in bold.</summary>
    Public Const STR_FINAL_EXPORT As String = "TOTAL"
    Public Const STR_ERROR_EXPORT_DATA_FROM As String = "Error while exporting the data of "
    Public Const STR_FILE_LOG As String = "Export failed for "
    Public Const STR_FILE_BREAK As String = ""
    Public Const STR_FORM_LOAD_ERROR As String = "Export screen load error: "
End Module

Public Class VariableNames
    Public Const STR_EMPTY As String = ""
End Class

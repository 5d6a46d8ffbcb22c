' Shows user session trace records in a local ReportViewer. One DataTable gets its columns when
' the form loads and is refilled on each View click. The click packs the filter inputs into
' parallel name/value arrays and fetches a delimited result through the injected data object. It
' parses that result with RecordHelper, turns each record into a row, and then rebuilds the viewer
' over the table. Option Compare Text makes string comparison case-insensitive across the module,
' and this includes Select Case matching.
Option Compare Text

Imports GUI

Imports DataForStocks
Imports Utilities
Imports Infrastructure
Imports Constants

Imports RecordSplitter


Public Class frmreports

    ''' <summary>
    ''' Server access object supplied by the caller; the View click uses it to fetch report data.
    ''' </summary>
    Private objGetDataForStocks As GetDataForStocks
    Private objLoginDetails As UtilitiesHelper.UtilityLoginDetails

    ''' <summary>
    ''' One table is reused for every view, and the report viewer binds to it by reference. It must
    ''' keep the columns set up in Load, because rows are filled by column name.
    ''' </summary>
    Private dtReports As New DataTable


    Public Sub New(ByRef pobjGetDataForStocks As GetDataForStocks, pobjLoginDetails As UtilitiesHelper.UtilityLoginDetails)

        ' Any exception is only logged, so the form can still open with its fields left as
        ' Nothing.
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            objGetDataForStocks = pobjGetDataForStocks
            objLoginDetails = pobjLoginDetails


        Catch ex As Exception
            Logger.WriteLog("New " & ex.Message)

        End Try

    End Sub


    Private Sub frmreports_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Columns added by name only default to String, so every value stored later is text.
            ' They must exist before any View click, which sets row items by these names.
            dtReports.Columns.Add(ColFullName)
            dtReports.Columns.Add(ColRoleType)
            dtReports.Columns.Add(ColSessionId)
            dtReports.Columns.Add(ColIPAddress)
            dtReports.Columns.Add(ColMacAddress)
            dtReports.Columns.Add(ColModule)
            dtReports.Columns.Add(ColFunction)
            dtReports.Columns.Add(ColData)
            dtReports.Columns.Add(ColTraceTime)
            dtReports.Columns.Add(ColTraceDate)
            dtReports.Columns.Add(ColException)
            dtReports.Columns.Add(ColSeverity)

        Catch ex As Exception
            Logger.WriteLog("frmreports_Load" & ex.Message)

        End Try

    End Sub

    Private Sub LoadReport()
        Try

            ' Reset discards the previous local report, so the data source added below is the only
            ' one bound on each load rather than piling up across clicks.
            ReportViewer1.Reset()
            ReportViewer1.PageCountMode = Microsoft.Reporting.WinForms.PageCountMode.Estimate
            ReportViewer1.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            ' In local processing the report definition is read from this file. RdsName must match
            ' the dataset name declared inside it, or the rows will not appear.
            ReportViewer1.LocalReport.ReportPath = RptPath
            ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(RdsName, dtReports))
            ReportViewer1.RefreshReport()

        Catch ex As Exception
            Logger.WriteLog("LoadReport" & ex.Message)

        End Try

    End Sub

    Private Shared Function GetSearchBy(ByRef pcboSearchBy As cmpCombobox) As String

        Dim strSearchBy As String = String.Empty

        Try
            ' Any label not matched, including empty text, falls through to UserId. If the combo
            ' itself fails, the error is logged and an empty string is returned.
            Select Case pcboSearchBy.Text.ToUpper()

                Case LoginIDString.ToUpper
                    strSearchBy = OwnerLoginId

                Case StatusString.ToUpper
                    strSearchBy = UserLoginId

                Case RoleTypeString.ToUpper
                    strSearchBy = UserStatus

                Case Else
                    strSearchBy = UserId


            End Select
        Catch ex As Exception
            Logger.WriteLog("GetSearchBy" & ex.Message)

        End Try

        Return strSearchBy

    End Function


    Private Sub BtnView_Clicked(ByVal sender As System.Object, ByVal e As EventArgs) Handles Cmpbtnview.Click

        Dim arrGetReportData(6) As String
        Dim arrReportValues(6) As String

        Dim strAuditReportData As String
        Dim objDataForRenmeRio As RecordHelper

        Dim blnFlag As Boolean = False
        Dim blnIsAllRecords As Boolean = False
        Try
            arrGetReportData(0) = UserConstants.PARAMUSERLOGINID
            arrReportValues(0) = txtLoginId.Text()

            arrGetReportData(1) = ParamSearchBy
            arrReportValues(1) = GetSearchBy(cboUserStatus)

            arrGetReportData(2) = UserConstants.PARAMUSEROWNERID
            arrReportValues(2) = txtOwnerLoginId.Text()

            arrGetReportData(3) = ParamDateFrom

            ' Only the date part is sent, formatted with DateFormat. Any time picked in the
            ' control is dropped.
            arrReportValues(3) = dtpfrom.Value.Date.ToString(DateFormat)

            arrGetReportData(4) = ParamDateTo

            arrReportValues(4) = dtpto.Value.Date.ToString(DateFormat)

            ' Clearing happens before the fetch and parse. If either one throws, the report shows
            ' no rows.
            dtReports.Rows.Clear()

            '// get data from server
            strAuditReportData = objGetDataForStocks.GetDataFromServer(CODE_INPUTPARAMETERS_PARAMVALUECOMBOREPORT, arrGetReportData, arrReportValues, blnIsAllRecords, Nothing)
            '// convert string to Record Object
            objDataForRenmeRio = New RecordHelper(strAuditReportData)

            ' Record 0 acts as a status header: only when its first field equals CODE_YES are the
            ' rest treated as data.
            If (objDataForRenmeRio.getField(0, 0).Equals(CODE_YES)) Then

                ' Data starts at record 1. For example, 4 records give i = 1 to 3, which is three
                ' rows. A result with only the header leaves the loop empty.
                Dim intLoopCount As Integer = objDataForRenmeRio.numberOfRecords() - 1

                For i As Integer = 1 To intLoopCount

                    Dim adrData As DataRow = dtReports.NewRow

                    adrData.Item(ColSessionId) = objDataForRenmeRio.getField(i, 1)                       ' SessionID
                    adrData.Item(ColIPAddress) = objDataForRenmeRio.getField(i, 2)                       ' IP Address
                    adrData.Item(ColTraceDate) = objDataForRenmeRio.getField(i, 4)                       ' Traced Date

                    ' Builds the name cell from field 0 plus each non-blank optional field, in the
                    ' order written here. For example, fields 0="a", 5="b", 7="c", 11="x" with the
                    ' others blank give "a,b,c", then CrLf, then LanguageLabel followed by "x".
                    ' Blank checks trim, but the untrimmed value is appended.
                    Dim strFulldata As String = objDataForRenmeRio.getField(i, 0)                        ' UserLoginId
                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 5).Trim) Then
                        strFulldata += "," + objDataForRenmeRio.getField(i, 5)                          ' UserId
                    End If
                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 6).Trim) Then
                        strFulldata += "," + objDataForRenmeRio.getField(i, 6)                          ' RoleTypeCode
                    End If
                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 7).Trim) Then
                        strFulldata += "," + objDataForRenmeRio.getField(i, 7)                          ' OwnerId
                    End If
                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 8).Trim) Then
                        strFulldata += "," + objDataForRenmeRio.getField(i, 8)                          ' ProfileStatusCode
                    End If
                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 11).Trim) Then
                        strFulldata += ControlChars.CrLf + LanguageLabel + objDataForRenmeRio.getField(i, 11)                         ' LanguageCode
                    End If

                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 9).Trim) Then
                        strFulldata += "," + objDataForRenmeRio.getField(i, 9)                          ' LastLoggedDate
                    End If
                    If Not String.IsNullOrEmpty(objDataForRenmeRio.getField(i, 10).Trim) Then
                        strFulldata += ControlChars.CrLf + LanguageLabel + objDataForRenmeRio.getField(i, 10)                        ' CurrencyCode
                    End If
                    adrData.Item(ColFullName) = strFulldata
                    dtReports.Rows.Add(adrData)
                Next

            End If

        Catch ex As Exception
            Logger.WriteLog("BtnView_Clicked" & ex.Message)

        End Try

        ' Sits outside the Try, so the viewer is refreshed even after a failed fetch or parse,
        ' showing whatever rows the table then holds.
        LoadReport()


    End Sub

End Class

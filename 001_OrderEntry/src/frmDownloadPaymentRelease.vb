' Lets the user pick a bank and an optional date, asks the server for payment release files, and
' writes each returned file into a folder under the application's startup path. On load, the bank
' list is fetched into the Banks table and then copied into cboBank, so the download handler
' depends on that order having filled the combo. Each server reply is parsed with RecordHelper:
' row 0 holds a status flag and a message, and later rows hold data. The paths of the files
' written are collected and shown to the user in one message at the end.
Option Strict Off
Option Explicit On
Imports RecordSplitter.RecordHelper
Imports Utilities.Constants
Imports Utilities.StringConversion
Imports Infrastructure
Imports GUI
Imports CommonDialog
Imports MiteVia

Public Class frmDownloadPaymentRelease

    Public Sub New()
        MyBase.New()

        '*  Needed for Windows Form Designer support
        InitializeComponent()

        '*  Add any initialization after the InitializeComponent() call

    End Sub

#Region "Constants"
    ''' <summary>
    ''' Parallel arrays of request parameter names and values, filled by position before each
    ''' download; only the first two slots are set here.
    ''' </summary>
    Private arrRelevantData() As String = New String(5) {}
    Private arrRelevantDataTag() As String = New String(5) {}
    ''' <summary>
    ''' The selected date is sent as a four-digit year, then a two-digit month and day, with no
    ''' separators.
    ''' </summary>
    Private Const DateFormat As String = "yyyyMMdd"
#End Region

    ''' <summary>
    ''' Maps each bank key to its display name and is filled by RequestPaymentsList. It stays
    ''' Nothing if the list request fails, which leaves cboBank empty.
    ''' </summary>
    Dim Banks As Hashtable

#Region "Events"
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim currentDirectory As String = System.Windows.Forms.Application.StartupPath & PDF

        Dim notification As String = mEmpty

        Dim csvFilename As String
        Dim pdfFile As System.IO.StreamWriter
        ' An empty combo, which happens when the bank list failed to load, also stops the download
        ' here.
        If cboBank.Text.Trim.Length = 0 Then
            MyMessage.Show(eBankError, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        ' The date is optional. Abort cancels, while Retry and Ignore both fall through and send
        ' an empty date value.
        If dtpDateTime.Checked = False Then
            Dim dr As CommonDialog.CustomDialogResults
            dr = MyMessage.Show(eNoDate, gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.AbortRetryIgnore, CommonDialog.CustomDialogIcons.Question)

            Select Case (dr)
                Case CommonDialog.CustomDialogResults.Abort
                    Exit Sub
                Case Else

            End Select
        End If

        Try

            If Not System.IO.Directory.Exists(currentDirectory) Then
                System.IO.Directory.CreateDirectory(currentDirectory)
            End If

            ' Slot 0 carries the key of the chosen bank, not its displayed name; CmbItemBank keeps
            ' both.
            arrRelevantData(0) = BankId
            arrRelevantDataTag(0) = CType(cboBank.SelectedItem, CmbItemBank).getSelectedValue()
            arrRelevantData(1) = Constants.UserDPBean.DOWNLOAD_DATE

            If dtpDateTime.Checked Then
                arrRelevantDataTag(1) = dtpDateTime.Value.ToString(DateFormat)
            Else
                arrRelevantDataTag(1) = mEmpty
            End If

            Me.Cursor = Cursors.WaitCursor


            '13000|9999|20051120|FUNDS_TRANSFERS    -  سداد   
            Dim str As String = GetDataFromServer(URLpdt, arrRelevantData, arrRelevantDataTag, False, Nothing, False, mEmpty)

            Dim records As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(str)

            If Not records Is Nothing Then
                ' Row 0 field 0 is the status. On success, rows 1 through numberOfRecords each
                ' hold a file name in field 0 and its content in field 1.
                If records.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    Dim numberOfRecords As Integer = records.numberOfRecords()
                    For i As Integer = 1 To numberOfRecords
                        '13000|0000000000|EP_180001_20050322_logo.jpg|Wls3Q4P2...

                        csvFilename = records.getField(i, 0)

                        ' Rows with no name are skipped without notice.
                        If csvFilename <> mEmpty Then
                            Try
                                ' GetPathInFolder throws if the name would resolve outside the
                                ' folder. The catch below logs it and the loop goes on to the next
                                ' row, so one bad row does not stop the rest.
                                pdfFile = New System.IO.StreamWriter(GetPathInFolder(currentDirectory, csvFilename))

                                pdfFile.Write(records.getField(i, 1))
                                pdfFile.Flush()
                                pdfFile.Close()
                                pdfFile = Nothing

                                ' Each saved path is appended on its own line for the closing
                                ' summary.
                                notification &= (currentDirectory & SlashChar & csvFilename & etxtCarritgeReturn)

                                csvFilename = mEmpty

                            Catch fileException As Exception
                                Logger.WriteLog(CErrorCreatePDF & fileException.Message)
                                If pdfFile IsNot Nothing Then
                                    Try
                                        pdfFile.Close()
                                    Catch
                                    End Try
                                End If
                                pdfFile = Nothing
                            End Try
                        End If
                    Next i
                Else

                    ' The Exit Sub below skips the cursor reset at the end of the method, so the
                    ' cursor is reset here first.
                    Me.Cursor = Cursors.Default

                    MyMessage.Show(records.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    Exit Sub
                End If
            End If

            ' When nothing was written, either because the server returned no rows or because
            ' every write failed, a different message is shown.
            If notification <> mEmpty Then

                Me.Cursor = Cursors.Default
                MyMessage.Show(eFileSaved & notification, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Else

                Me.Cursor = Cursors.Default
                MyMessage.Show(CPayCapital, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            MyMessage.Show(CErrorDownloadCapital & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' MaxDate stops future dates from being picked. RequestPaymentsList must run before ShowBank,
    ''' because ShowBank only reads Banks.
    ''' </summary>
    Private Sub frmDownloadPaymentRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        dtpDateTime.MaxDate = Now

        'Request the Bank List
        RequestPaymentsList()
        ShowBank()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Resolves both the folder and the folder plus the name to absolute paths, and requires the
    ''' second to start with the first plus one separator. Example: folder C:\App\Out with name
    ''' ..\x.txt resolves to C:\App\x.txt, which fails the check and throws. The added separator
    ''' keeps C:\App\Out2\x.txt from passing as inside C:\App\Out.
    ''' </summary>
    Private Function GetPathInFolder(ByVal folder As String, ByVal fileName As String) As String
        Dim basePath As String = System.IO.Path.GetFullPath(folder).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        Dim fullPath As String = System.IO.Path.GetFullPath(folder & SlashChar & fileName)
        If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New System.IO.IOException(fileName)
        End If
        Return fullPath
    End Function

    Private Sub RequestPaymentsList()
        Dim excelArrRelevantDataTag() As String = New String(2) {}
        Dim excelArrRelevantData() As String = New String(2) {}

        Try

            Dim dataString As String = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, excelArrRelevantDataTag, excelArrRelevantData, False, Nothing, False, mEmpty)
            Dim records As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(dataString)


            '09|03|4|certificationServiceProviderID|companyName|certificationServiceProviderID|companyName

            '01000|060|1|15000|O.K.|2
            '00000|000|0


            If records.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' The count comes from row 0 field 2. A non-numeric value throws and is logged by
                ' the catch below, which leaves Banks as it was.
                Dim Bankscount As Integer = CInt(records.getField(0, 2))
                Banks = New Hashtable

                For i As Integer = 1 To Bankscount

                    ' Field 0 is the key and field 1 is the display name. A repeated key makes
                    ' Hashtable.Add throw; because Banks is already assigned by then, ShowBank
                    ' lists only the banks added before it.
                    Banks.Add(records.getField(i, 0), records.getField(i, 1))

                Next
            Else

                MyMessage.Show(records.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog(CErrorGetDownloadCapital & ex.Message)
        End Try
    End Sub

    Private Sub ShowBank()
        Me.cboBank.Items.Clear()
        If Not Banks Is Nothing AndAlso Banks.Count > 0 Then

            ' Hashtable order is not the server's order, so both the combo order and the
            ' preselected first bank follow the table's internal order.
            Dim enm As IDictionaryEnumerator = Banks.GetEnumerator
            While enm.MoveNext()
                Me.cboBank.Items.Add(New CmbItemBank(enm.Key, enm.Value))
            End While

            If Me.cboBank.Items.Count > 0 Then
                Me.cboBank.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' A combo entry that pairs a bank key with its name. ToString returns the name so the combo
    ''' displays it, and getSelectedValue returns the key that is sent to the server.
    ''' </summary>
    Private Class CmbItemBank
        Private mValue As String
        Private mDescription As String

        Public Sub New(ByVal val As String, ByVal descr As String)
            mValue = val
            mDescription = descr
        End Sub

        Public Overrides Function ToString() As String
            Return mDescription
        End Function


        Public Property getSelectedValue() As String
            Get
                Return mValue
            End Get
            Set(ByVal Value As String)
                mValue = Value
            End Set
        End Property

        Public Property getSelectedDescription() As String
            Get
                Return mDescription
            End Get
            Set(ByVal Value As String)
                mDescription = Value
            End Set
        End Property
    End Class

#End Region
End Class

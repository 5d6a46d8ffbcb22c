' Lets the user pick a depository, a bank and optionally a date, asks the server for matching
' files, and writes each returned file into a download folder under the application's startup
' path. On load, the depository combo gets two fixed entries and the bank combo is filled from a
' code-to-name table fetched from the server; both steps share list_dp, so the fetch must run
' before the combo fill. On the Download click, the selected items' codes and the date go into the
' shared key arrays and the reply is parsed with RecordHelper. Each record's content is saved only
' after IsInsideFolder confirms its target path stays within the folder, and all saved paths are
' reported in one message.
Imports System.IO
Imports Constants
Imports HTTPRequestHelper
Imports RecordSplitter

Imports System.Web.UI
Imports Utilities

Public Class frmDownloadDPRelease
    Inherits GUI.cmpForm
    Private key_keys(6) As String 'Các key of send to HTTP server
    Private key_values(6) As String 'Các giá trị tương ứng với các key
    Private Const dateFormat As String = "yyyyMMdd"
    ''' <summary>
    ''' Maps each code to its display name; loadBankValues fills it and loadBankComboBox reads it.
    ''' It stays Nothing if the request throws before the table is created.
    ''' </summary>
    Private list_dp As Hashtable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Combo item holding a code and a display name. ToString returns the name, so the combo shows
    ''' it, while the download reads code back through SelectedItem.
    ''' </summary>
    Private Class CmbItemBank

        Private m_code As String
        Private m_name As String

        Public Sub New(ByVal code As String, ByVal name As String)
            Me.m_code = code
            Me.m_name = name
        End Sub

        Public Overrides Function ToString() As String
            Return m_name
        End Function

        Public Property code() As String
            Get
                Return m_code
            End Get
            Set(ByVal Value As String)
                m_code = Value
            End Set
        End Property

        Public Property name() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Same shape as CmbItemBank. It is a separate type because the download casts each combo's
    ''' SelectedItem to its own item class.
    ''' </summary>
    Private Class CmbItemDP
        Private m_code As String
        Private m_name As String

        Public Sub New(ByVal code As String, ByVal name As String)
            Me.m_code = code
            Me.m_name = name
        End Sub

        Public Overrides Function ToString() As String
            Return m_name
        End Function

        Public Property code() As String
            Get
                Return m_code
            End Get
            Set(ByVal Value As String)
                m_code = Value
            End Set
        End Property

        Public Property name() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property
    End Class

    Private Sub DownloadDeliveryNotice(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim sw As StreamWriter
        Dim path_to_save As String = Application.StartupPath + a.fn.큲퀳()
        Dim fileName As String
        ' Starts at the a.fn.퀈() value, and each saved path is appended to it. Comparing it back
        ' to that value at the end tells whether any file was written.
        Dim isExported As String = a.fn.퀈()

        ' Kiem tra tieu chi can tim
        ' 1. Depository
        If cboDP.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(a.fn.퀭퀿(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Return
        End If
        ' 2. Bank
        If cboBank.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(a.fn.퀭큆(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Return
        End If
        ' 3. Check Date ?
        If Not dtpDateTime.Checked Then
            ' With no date chosen, the user must confirm. On OK, the date key is sent with the
            ' a.fn.퀈() value instead of a formatted date.
            If CommonDialog.MyMessage.Show(a.fn.퀭큤(),
                                           gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.OKCancel,
                                            CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Cancel Then
                Exit Sub
            End If
        End If

        Try
            ' 1. Tao thu muc cho file
            If Not Directory.Exists(path_to_save) Then Directory.CreateDirectory(path_to_save)
            ' 2. Goi ham lay du lieu tu Backend roi phan tich de lay ten file
            key_keys(0) = a.fn.퀭큎()
            key_values(0) = CType(cboDP.SelectedItem, CmbItemDP).code
            key_keys(1) = a.fn.퀭퀙()
            key_values(1) = CType(cboBank.SelectedItem, CmbItemBank).code
            key_keys(2) = a.fn.퀭큙()
            If dtpDateTime.Checked Then
                key_values(2) = dtpDateTime.Value.ToString(a.fn.퀭큡())
            Else
                key_values(2) = a.fn.퀈()
            End If
            Me.Cursor = Cursors.WaitCursor
            ' In the reply, row 0 holds the status flag in field 0 and an error message in field
            ' 1. Rows 1 to numberOfRecords each hold a file name in field 0 and its content in
            ' field 1.
            Dim data As String = GetDataFromServer(a.fn.퀭큳(), key_keys, key_values, False, Nothing, False, a.fn.퀈())
            Dim myHelper As RecordHelper = New RecordHelper(data)
            If Not myHelper Is Nothing Then
                If myHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    Dim numOfRecs As Integer
                    numOfRecs = myHelper.numberOfRecords()
                    For k As Integer = 1 To numOfRecs
                        fileName = myHelper.getField(k, 0)
                        ' Records whose name equals the a.fn.퀈() value are skipped and produce no
                        ' file.
                        If fileName <> a.fn.퀈() Then
                            Try
                                ' Write to file
                                Dim targetFile As String = Path.GetFullPath(path_to_save & a.fn.큁() & fileName)
                                If Not IsInsideFolder(path_to_save, targetFile) Then
                                    Throw New IOException("File name is outside the download folder: " & fileName)
                                End If
                                ' StreamWriter(path) replaces an existing file of the same name
                                ' instead of appending to it.
                                sw = New StreamWriter(targetFile)
                                sw.Write(myHelper.getField(k, 1))
                                sw.Flush()
                                sw.Close()
                                sw = Nothing

                                ' Save to list file downloaded successfull
                                isExported = isExported + path_to_save & a.fn.큁() & fileName + a.fn.큞퀨()
                                fileName = a.fn.퀈()
                            Catch ex As Exception
                                Infrastructure.Logger.WriteLog(a.fn.퀭퀟() + ex.Message)
                                If Not sw Is Nothing Then
                                    Try
                                        sw.Close()
                                    Catch closeEx As Exception
                                        Infrastructure.Logger.WriteLog(a.fn.퀭퀟() + closeEx.Message)
                                    End Try
                                End If
                                sw = Nothing
                            End Try
                        End If
                    Next
                Else
                    ' Exit Sub inside the Try skips the cursor reset at the end of the method, so
                    ' the cursor is restored here.
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(myHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Critical)
                    Exit Sub
                End If
            End If
            If isExported <> a.fn.퀈() Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(a.fn.퀭큶() + isExported, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Else
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(a.fn.퀭퀹(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(a.fn.퀭큪() + ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Critical)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A separator is appended to the base path so that sibling folders with the same prefix do not
    ''' match. For example, base C:\App\Down becomes C:\App\Down\, which matches C:\App\Down\a.txt
    ''' but not C:\App\Downloads\a.txt. The comparison ignores case.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal fullPath As String) As Boolean
        Dim baseFull As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Return fullPath.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Capping MaxDate at the current time keeps future dates out of the picker.
        dtpDateTime.MaxDate = Now
        loadDPValues()
        loadBankValues()
        ' This must follow loadBankValues, because it only reads list_dp. If the fetch failed, the
        ' bank combo is left empty.
        loadBankComboBox()
    End Sub

    ' 1. Load initial bank list
    Private Sub loadBankValues()
        Dim key_keys(2) As String 'Các key of send to HTTP server
        Dim key_values(2) As String 'Các giá trị tương ứng với các key
        Try
            ' These local arrays shadow the fields of the same name, and every element is Nothing
            ' when passed to the request.
            Dim data As String = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, key_keys, key_values, False, Nothing, False, a.fn.퀈())
            Dim myHeleper As RecordHelper = New RecordHelper(data)
            If myHeleper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' The record count comes from field 2 of the header row rather than from
                ' numberOfRecords.
                Dim numOfRecs As Integer = CInt(myHeleper.getField(0, 2))
                list_dp = New Hashtable()
                For i As Integer = 1 To numOfRecs
                    ' Hashtable.Add throws on a duplicate code. The exception is logged and the
                    ' entries added so far remain in list_dp.
                    list_dp.Add(myHeleper.getField(i, 0), myHeleper.getField(i, 1))
                Next
            Else
                CommonDialog.MyMessage.Show(myHeleper.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(a.fn.퀭퀽() + ex.Message)
        End Try
    End Sub

    ' 2. Load value for ComBox Bank
    Private Sub loadBankComboBox()
        cboBank.Items.Clear()
        If (Not list_dp Is Nothing) AndAlso list_dp.Count > 0 Then
            ' Hashtable enumeration does not follow the server's order, so the combo order and the
            ' preselected first item may differ from the reply.
            Dim emu As IDictionaryEnumerator = list_dp.GetEnumerator()
            While emu.MoveNext()
                cboBank.Items.Add(New CmbItemBank(CStr(emu.Key), CStr(emu.Value)))
            End While
            If cboBank.Items.Count > 0 Then
                cboBank.SelectedIndex = 0
            End If
        End If
    End Sub

    ' 3. Load value for ComBox DP
    Private Sub loadDPValues()
        cboDP.Items.Clear()
        ' The two depository choices are fixed locally with codes "1" and "2". Only the code is
        ' sent to the server.
        cboDP.Items.Add(New CmbItemDP(CStr(1), a.fn.퀭큈()))
        cboDP.Items.Add(New CmbItemDP(CStr(2), a.fn.퀭큘()))
        cboDP.SelectedIndex = 0
    End Sub
End Class

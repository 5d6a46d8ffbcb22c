' Downloads order data from the server for the chosen exchange and market and saves each returned
' order record to a file the user picks. On load the back-office control gets the login details
' and the exchange and market combos are filled; changing the exchange refreshes the markets and
' selects the first one. The Download click fills the two parameter fields, calls
' GetDataFromServer, and splits the reply into records of file name and data. Each record gets its
' own save dialog, and a summary lists the files written.
Imports System.IO
Imports Constants.OrderConstants
Imports Constants.SearchConstants
Imports Utilities.UtilitiesHelper

Public Class frmDownloadOrders
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel name and value arrays of seven slots each. Only slots 0 to 2 are filled, so slots 3
    ''' to 6 stay Nothing, and the fields keep their values between clicks.
    ''' </summary>
    Private EMSParamName() As String = New String(6) {}
    Private EMSParamValue() As String = New String(6) {}

#Region " Windows Form Designer generated code "

#Region "Wire Functions to Buttons"
    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim result As String
        Dim strClientMsg As String
        Dim strResultMsg() As String
        ' Default save folder under the application's startup path. It is created if missing and
        ' used as the save dialog's starting directory.
        Dim strFilePathName As String = Application.StartupPath & String_1
        Dim strFileName As String
        Dim objWriteFile As StreamWriter
        Dim sDetailOrder() As String
        Dim orderData As String
        Dim BackOfficeId As String
        Dim bDataToDwnLoad As Boolean
        ' Collects the names of written files, each followed by String_16, for the summary
        ' message.
        Dim StatMsg As String = String_2

        Try

            If Directory.Exists(strFilePathName) = False Then
                Directory.CreateDirectory(strFilePathName)
            End If

            BackOfficeId = ctlBackOffice.SubUserBackOfficeId
            EMSParamName(0) = PARAMUSERID
            EMSParamValue(0) = BackOfficeId
            EMSParamName(1) = PARAMORDERSOURCE
            EMSParamValue(1) = UtilityEMS.GetExchangeId(cboExchange.Text)
            EMSParamName(2) = PARAMORDERMARKET
            EMSParamValue(2) = UtilityEMS.GetMarketId(cboMarket.Text)
            Me.Cursor = Cursors.WaitCursor

            ' The ids are looked up again so the request is never sent when either matches
            ' String_3.
            Dim sExchangeId As String = UtilityEMS.GetExchangeId(cboExchange.Text)
            Dim sMarketID As String = UtilityEMS.GetMarketId(cboMarket.Text)

            If (sExchangeId = String_3 OrElse sMarketID = String_3) Then
                CommonDialog.MyMessage.Show(String_5, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.ICONINFORMATION)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            result = GetDataFromServer(String_4, EMSParamName, EMSParamValue, False, Nothing, False, String_2)

            ' The reply's first character is a numeric status, and a value above 0 means an error
            ' whose text is the second "|" field. For example, "1|text" shows "text" and stops. An
            ' empty reply makes Substring throw, and the Catch shows the exception message.
            If (Convert.ToInt16(result.Substring(0, 1))) > 0 Then
                Me.Cursor = Cursors.Default
                strResultMsg = result.Split("|"c)
                CommonDialog.MyMessage.Show(strResultMsg(1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.ICONEXCLAMATION)
                Exit Sub
            End If

            If (result.IndexOf(String_8) <> -1) Then
                ' Takes everything from one character past the start of String_8. Splitting on "~"
                ' then yields one record per file.
                strClientMsg = result.Substring(result.IndexOf(String_8) + 1)
                strResultMsg = strClientMsg.Split("~"c)
                sDetailOrder = strResultMsg
                If sDetailOrder.Length > 0 Then
                    For index As Integer = 0 To (sDetailOrder.Length - 1)
                        strFileName = String_2
                        orderData = String_2
                        ' Each record is a file name, then String_12, then the order data.
                        ' Requiring a position above 0 skips records with no name before the
                        ' separator, and the data starts one character after that position.
                        Dim length As Integer = sDetailOrder(index).IndexOf(String_12)
                        If length > 0 Then
                            strFileName = sDetailOrder(index).Substring(0, length)
                            If strFileName.Trim <> String_2 Then
                                orderData = sDetailOrder(index).Substring(length + 1)

                                SaveDwnldOrders.InitialDirectory = strFilePathName
                                SaveDwnldOrders.FileName = strFileName
                                SaveDwnldOrders.Filter = String_15

                                ' Cancelling any save dialog ends the whole download at once.
                                ' Later records are skipped and no summary is shown, though files
                                ' already written remain.
                                If SaveDwnldOrders.ShowDialog = DialogResult.OK Then
                                    ' A record with blank data is not written and does not count
                                    ' toward the summary, even after the user chose a file.
                                    If orderData IsNot Nothing AndAlso orderData.Trim <> String_2 Then
                                        objWriteFile = New StreamWriter(SaveDwnldOrders.FileName)
                                        Try
                                            objWriteFile.WriteLine(orderData)
                                            objWriteFile.Flush()
                                        Finally
                                            ' Close runs in Finally, so the file handle is
                                            ' released even if writing fails.
                                            objWriteFile.Close()
                                        End Try

                                        objWriteFile = Nothing
                                        bDataToDwnLoad = True

                                        StatMsg = StatMsg & strFileName & String_16
                                    End If

                                Else
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            ' The flag is only set once at least one file is written. Otherwise String_19 is
            ' shown, including when the reply had no String_8 marker.
            If bDataToDwnLoad = True Then
                CommonDialog.MyMessage.Show(String_18 & StatMsg, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.ICONINFORMATION)
            Else
                CommonDialog.MyMessage.Show(String_19, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.ICONINFORMATION)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(String_20 & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.ICONEXCLAMATION)
        End Try

        Me.Cursor = Cursors.Default


    End Sub
#End Region

#End Region

#Region "Form events"
    Private Sub frmDownloadOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOffice.LoginDetails = UtilityClientProfile
        UtilityEMS.FillExchangeCombo(Me.cboExchange, False)
        UtilityEMS.FillMarketCombo(Me.cboMarket, False)
        ' Preselects the exchange used in the last trade.
        UtilityEMS.SetExchangeId(Me.cboExchange, UtilityEMS.GetExchangeId(LastTradedExchangeId))
    End Sub
    Private Sub frmDownloadOrders_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape is also handled in KeyDown, so either event closes the form.
        If e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Close()
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        Call UtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        ' Runs after the market list is refreshed for the new exchange.
        cboMarket.SelectedIndex = 0
    End Sub
    Private Sub frmDownloadOrders_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub
#End Region

End Class

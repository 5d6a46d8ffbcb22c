' Shows a brokerage breakdown, parsed from the lstrMessage field, in a two-column list, and joins
' the trailing error entries into a label inside GroupBox1. Each activation re-runs SetMessage,
' which restores the layout saved on its first call, clears the list and label, and rebuilds them.
' The form grows when there are many entries. Closing only hides the form, so one instance, with
' its cached fonts and base sizes, is reused across showings.
Imports System.Text
Imports Constants, Constants.General
Imports Infrastructure

Public Class frmBrokerageDetails
    ''' <summary>The column and box headings, the comma between the errors, and the "not applicable" value of an empty error slot.</summary>
    Private Const FieldHeaderBrokerage As String = "Brokerage"
    Private Const FieldHeaderBrokerageValue As String = "Value"
    Private Const FieldHeaderErrors As String = "Errors"
    Private Const COMMA_SEPARATOR As String = ", "
    Private Const qNA As String = "NA"

    '************************* Class Level Variables *******************************************
    Public lstrMessage As String
    ''' <summary>
    ''' Created once from the list's font on the first successful parse and reused by every later
    ''' call.
    ''' </summary>
    Private mfntBold As Font
    Private mfntRegular As Font
    ''' <summary>
    ''' Set once the first SetMessage call has captured the designer sizes, so later calls reset to
    ''' those sizes rather than to a size already grown.
    ''' </summary>
    Private mblnBaseSizeSaved As Boolean
    Private mintBaseFormHeight As Integer
    Private mintBaseListHeight As Integer
    Private mptBaseGroupLocation As Point

    '*********************************************************************************************

    Private Sub frmBrokerageDetails_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmBrokerageDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Reads lstrMessage, which needs at least three parts separated by "~": the second holds the
    ''' entry headers and the third their values, each list separated by "|". A missing message or
    ''' part raises an exception that the Catch logs, leaving the list already cleared. Of N
    ''' entries, the first N - 4 become list rows and the last four are kept for the error label.
    ''' </summary>
    Public Sub SetMessage(ByVal lstrMsg As String)
        Dim lArrHeader As String()
        Dim lArrVal As String()
        Dim lSbLabelText As StringBuilder
        Dim litemBroac As ListViewItem

        lSbLabelText = New StringBuilder
        Try
            If Not mblnBaseSizeSaved Then
                mintBaseFormHeight = Me.Height
                mintBaseListHeight = lvBrokerageDetails.Height
                mptBaseGroupLocation = GroupBox1.Location
                mblnBaseSizeSaved = True
            End If
            ' The layout is reset before any growth so that repeated activations do not add height
            ' on top of earlier growth.
            Me.Size = New Size(Me.Width, mintBaseFormHeight)
            lvBrokerageDetails.Size = New Size(lvBrokerageDetails.Width, mintBaseListHeight)
            GroupBox1.Location = mptBaseGroupLocation
            lvBrokerageDetails.Columns.Clear()
            lvBrokerageDetails.Items.Clear()
            GroupBox1.Text = String.Empty
            lblMsg.Text = String.Empty
            lArrHeader = lstrMessage.Split("~")(1).Split("|")
            lArrVal = lstrMessage.Split("~")(2).Split("|")

            ' If the counts differ, nothing is shown and the label stays empty.
            If lArrHeader.Length = lArrVal.Length Then
                If mfntBold Is Nothing Then
                    mfntBold = New Font(lvBrokerageDetails.Font, FontStyle.Bold)
                    mfntRegular = New Font(lvBrokerageDetails.Font, FontStyle.Regular)
                End If
                lvBrokerageDetails.Font = mfntBold
                ' A zero-width first column holds the item's own empty text, so the header and
                ' value go into sub-items 1 and 2.
                lvBrokerageDetails.Columns.Add("", 0)
                lvBrokerageDetails.Columns.Add(FieldHeaderBrokerage, 204)
                lvBrokerageDetails.Columns.Add(FieldHeaderBrokerageValue, 146)

                For lintRowCount = 0 To lArrHeader.Length - 1
                    ' With more than 13 entries, each of the last four iterations grows the form
                    ' and the list by N - 13 pixels. For 15 entries that is 2 pixels four times, 8
                    ' in all. The list width is fixed at 356 and the group box is moved just below
                    ' it.
                    If lArrHeader.Length > 13 Then
                        If lintRowCount >= lArrHeader.Length - 4 Then
                            Dim lintExtraRows As Integer = lArrHeader.Length - 13
                            Me.Size = New Size(Me.Width, Me.Height + lintExtraRows)
                            lvBrokerageDetails.Size = New Size(356, lvBrokerageDetails.Height + lintExtraRows)
                            GroupBox1.Location = New Point(0, lvBrokerageDetails.Height + 1)

                        End If
                    End If
                    If lintRowCount < lArrHeader.Length - 4 Then
                        litemBroac = New ListViewItem()
                        litemBroac.UseItemStyleForSubItems = False  'Added to change the font and font-type of subitem
                        litemBroac.Font = mfntBold
                        litemBroac.SubItems.Add(lArrHeader(lintRowCount))
                        litemBroac.SubItems.Add(lArrVal(lintRowCount))
                        litemBroac.SubItems(1).Font = mfntRegular
                        litemBroac.SubItems(2).Font = mfntRegular
                        ' The last list row, index N - 5, is drawn bold. With 10 entries, rows 0
                        ' to 5 are listed and row 5 is bold.
                        If lintRowCount = lArrHeader.Length - 5 Then
                            litemBroac.SubItems(1).Font = mfntBold
                            litemBroac.SubItems(2).Font = mfntBold
                        End If
                        lvBrokerageDetails.Items.Add(litemBroac)

                    Else
                        'Display Errors in the label
                        If lintRowCount <> lArrHeader.Length - 1 Then
                            ' Entries N - 4 to N - 2 are treated as errors, and the final entry is
                            ' never shown. Empty and NA values are skipped; the rest are joined
                            ' with ", ".
                            If Not lArrVal(lintRowCount) = String.Empty AndAlso Not lArrVal(lintRowCount) = qNA Then
                                If lSbLabelText.Length > 0 Then
                                    lSbLabelText.Append(COMMA_SEPARATOR & lArrVal(lintRowCount))
                                Else
                                    lSbLabelText.Append(lArrVal(lintRowCount))
                                End If
                            End If
                        End If
                    End If
                Next
                ' The group box gets its Errors title only when at least one error was collected.
                If lSbLabelText.Length > 0 Then
                    GroupBox1.Text = FieldHeaderErrors
                Else
                    GroupBox1.Text = String.Empty
                End If
                lblMsg.Text = lSbLabelText.ToString

            End If
        Catch ex As Exception
            Logger.WriteLog(FAILED_TO_FILL_BROKERAGE_DET + ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps the instance alive, so both Escape and the
    ''' close box only hide it.
    ''' </summary>
    Private Sub frmBrokerageDetails_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub frmBrokerageDetails_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Runs on every activation, so the list always reflects the current lstrMessage rather
            ' than the value from the first showing.
            Call SetMessage(lstrMessage)
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Logger.WriteLog(FAILED_TO_SET_FOCUS_ON_BROKERAGE_FORM + ex.Message.ToString())
        End Try
    End Sub
End Class

' Shows client master records in the inherited list control, either every record held by
' ClientMastersController or those matching the search text boxes. Both paths build one delimited
' text block the same way: a header record of field names, three empty records, then one record
' per ClientMastersInfo. They then trim the last character and wrap the text in a RecordHelper
' passed to ctlInheritedList.SetMessage. ClearBoxes resets the seven search boxes. Every handler
' catches its exceptions and only writes them to the log.
Imports GUI

Public Class frmClientMasters

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmClientMasters_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Errors here are only logged, so the form still opens if the opacity call fails.
            Constants.OpacityHandler.SetOpacity(Me.pnlClientDetails, 8.25D)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MasterImport_frmClientMasters.frmClientMasters_Load " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the collection already held in ClientMastersController.mobjClientMastersCollection; no
    ''' new lookup is made. If that collection is Nothing, neither the search boxes nor the list
    ''' change.
    ''' </summary>
    Public Sub ListClientMasterDetailsAll()
        Dim sb As New System.Text.StringBuilder
        ' The header record holds the eight UserBean field names split by CSV_FIELD_DELIM. It is
        ' followed by three empty records, so the data rows that come next keep the same
        ' eight-column order.
        sb.Append("US_Id")
        sb.Append(Constants.UserBean.f_Id)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_LoginId)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_BackOfficeId)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_FirstName)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_LastName)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_Status)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_Type)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_CreatedAt)
        sb.Append(Constants.CSV_REC_DELIM)
        sb.Append("")
        sb.Append(Constants.CSV_REC_DELIM)
        sb.Append("")
        sb.Append(Constants.CSV_REC_DELIM)
        sb.Append("")
        sb.Append(Constants.CSV_REC_DELIM)


        Dim clientMastersCollection As ClientMastersHash = ClientMastersController.mobjClientMastersCollection
        Try
            If clientMastersCollection IsNot Nothing Then
                ' The boxes are cleared only when there is a collection to show, so the list never
                ' appears next to stale search criteria.
                ClearBoxes()
                Dim collEnumerator As System.Collections.IDictionaryEnumerator = clientMastersCollection.GetEnumerator
                Dim clientMasterInfo As ClientMastersInfo
                While collEnumerator.MoveNext
                    ' DirectCast throws if a value is not a ClientMastersInfo. The Catch below
                    ' then logs it, and the list keeps what it showed before.
                    clientMasterInfo = DirectCast(collEnumerator.Value, ClientMastersInfo)
                    sb.Append(clientMasterInfo.USID)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USLoginID)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USBackOfficeID)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.FirstName)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.LastName)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USstatus)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USType)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USCreatedAt)
                    sb.Append(Constants.CSV_REC_DELIM)
                End While
                ' Drops the single last character, which is the trailing record delimiter when
                ' CSV_REC_DELIM is one character long. With an empty collection the character
                ' removed is the delimiter after the third empty record, so only the header block
                ' is shown.
                sb.Remove(sb.Length - 1, 1)

                collEnumerator = Nothing
                ' The list control gets the whole text at once, so a failure part way through the
                ' loop never leaves a partly filled list.
                Dim recordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(sb.ToString)
                ctlInheritedList.SetMessage(recordHelper)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MasterImport_frmClientMasters.ListClientMasterDetailsAll " & ex.Message)
        End Try
    End Sub

    Private Sub btnListAll_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnListAll.Click
        ListClientMasterDetailsAll()

    End Sub

    Private Sub btnCloseForm_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        Me.Close()

    End Sub

    Private Sub btnClearBoxes_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnClearBoxes.Click
        ClearBoxes()
    End Sub

    ''' <summary>
    ''' Unlike ListClientMasterDetailsAll, this handler keeps the search boxes as they are, so the
    ''' user can refine the criteria.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim sb As New System.Text.StringBuilder
        sb.Append("US_Id")
        sb.Append(Constants.UserBean.f_Id)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_LoginId)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_BackOfficeId)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_FirstName)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_LastName)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_Status)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_Type)
        sb.Append(Constants.CSV_FIELD_DELIM)
        sb.Append(Constants.UserBean.f_CreatedAt)
        sb.Append(Constants.CSV_REC_DELIM)
        sb.Append("")
        sb.Append(Constants.CSV_REC_DELIM)
        sb.Append("")
        sb.Append(Constants.CSV_REC_DELIM)
        sb.Append("")
        sb.Append(Constants.CSV_REC_DELIM)

        Try
            ' All seven box values are passed as raw text in a fixed order, and the controller
            ' decides how to match them. If it returns Nothing, the list stays unchanged.
            Dim clientMasterCollection As ClientMastersHash = ClientMastersController.SearchClientMaster(txtLoginID.Text, txtBackOfficeID.Text, txtFirstName.Text, txtLastName.Text, txtUSstatus.Text, txtUSType.Text, txtUSCreatedAt.Text)
            If clientMasterCollection IsNot Nothing Then
                Dim collEnumerator As System.Collections.IDictionaryEnumerator = clientMasterCollection.GetEnumerator
                Dim clientMasterInfo As ClientMastersInfo
                While collEnumerator.MoveNext
                    clientMasterInfo = DirectCast(collEnumerator.Value, ClientMastersInfo)
                    sb.Append(clientMasterInfo.USID)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USLoginID)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USBackOfficeID)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.FirstName)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.LastName)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USstatus)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USType)
                    sb.Append(Constants.CSV_FIELD_DELIM)
                    sb.Append(clientMasterInfo.USCreatedAt)
                    sb.Append(Constants.CSV_REC_DELIM)
                End While

                collEnumerator = Nothing
                ' Same trimming as in ListClientMasterDetailsAll: one character comes off the end
                ' whether or not any rows were added.
                sb.Remove(sb.Length - 1, 1)
                Dim recordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(sb.ToString)
                ctlInheritedList.SetMessage(recordHelper)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MasterImport_frmClientMasters.btnSearch_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the Clear button and by the list-all path. It touches only the search boxes, never
    ''' the list control.
    ''' </summary>
    Private Sub ClearBoxes()
        Try
            txtFirstName.SelectedText = ""
            txtLoginID.Text = ""
            txtBackOfficeID.Text = ""
            txtFirstName.Text = ""
            txtLastName.Text = ""
            txtUSstatus.Text = ""
            txtUSType.Text = ""
            txtUSCreatedAt.Text = ""

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MasterImport_frmClientMasters.btnClearBoxes_Click " & ex.Message)
        End Try
    End Sub
End Class

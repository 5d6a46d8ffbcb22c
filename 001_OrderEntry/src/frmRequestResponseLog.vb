' Shows logged HTTP servlet requests and their responses in two views: a flat list in key order,
' or a combo of servlet names that fills a second list with that servlet's requests. Both views
' are rebuilt from the shared Request store when an option button changes or Fetch is clicked.
' Selecting a request in either list formats its fields into rtfRequest and looks up the matching
' entry in Response by RequestId for rtfResponse. htServletRequests is filled by FillServletCombo
' and read by the combo handler, so the combo must be filled before a servlet is chosen.
Imports HTTPRequestHelper
Imports HTTPRequestHelper.HTTPHelper
Imports System.Text

Public Class frmRequestResponseLog

    ''' <summary>
    ''' Each value is the ArrayList returned by Request.RequestOnServletName for that name. It is
    ''' cleared and rebuilt on every FillServletCombo call, so it always matches the current combo
    ''' items.
    ''' </summary>
    Private htServletRequests As Hashtable = New Hashtable ''key is servlet name

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Pupulate the combobox for SERVLET 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillServletCombo()
        ' The combo and the table are cleared together so each combo entry has a table entry.
        cboServlet.Items.Clear()
        htServletRequests.Clear()

        Dim sServletName As String
        Dim servletlist As ArrayList
        Dim rq As MyRequest
        Dim allKeys As ArrayList

        allKeys = Request.GetAllKeys

        For Each key As Integer In allKeys
            rq = CType(Request(key), MyRequest)
            sServletName = rq.ServletName

            ' Only the first request seen for a servlet adds it. Later requests with the same name
            ' are skipped, so each name appears once, in the order of its first key.
            If Not htServletRequests.Contains(sServletName) Then
                servletlist = Request.RequestOnServletName(sServletName)
                htServletRequests.Add(sServletName, servletlist)

                cboServlet.Items.Add(sServletName)
            End If
        Next

    End Sub

    Private Sub FillTimeBasedList()
        lbxTimeBased.Items.Clear()

        Dim allKeys As ArrayList
        allKeys = Request.GetAllKeys

        For Each key As Integer In allKeys
            ' The request objects themselves are stored, so the selection handler can cast
            ' SelectedItem back to MyRequest.
            lbxTimeBased.Items.Add(Request(key))
        Next
    End Sub


    Private Sub lbxTimeBased_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxTimeBased.SelectedIndexChanged
        Dim rq As MyRequest
        Dim rs As MyResponse

        Dim count As Integer
        Dim sResultArray() As String

        Dim splitChar(0) As Char

        Dim sb As New StringBuilder
        Dim sb2 As New StringBuilder

        splitChar(0) = "~"c

        ' Layout is suspended while both boxes are rewritten. Every exit path calls ResumeLayout
        ' to keep the suspend and resume calls paired.
        Me.SuspendLayout()

        rtfRequest.Clear()
        rtfResponse.Clear()

        rq = CType(lbxTimeBased.SelectedItem, MyRequest)
        ' An empty selection, as after the list is cleared, leaves both boxes blank.
        If rq Is Nothing Then
            Me.ResumeLayout()
            Exit Sub
        End If

        sb.Append(a.fn.큎퀧())
        sb.Append(rq.URL)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎큖())
        sb.Append(rq.ServerName)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎퀁())
        sb.Append(rq.ServletName)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎큢())
        sb.Append(rq.MethodCalled)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎퀖())
        sb.Append(rq.TimeOfRequest)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎큋())

        ' Names and values are paired by index, so ParameterValues needs at least as many entries
        ' as ParameterNames.
        For count = 0 To rq.ParameterNames.Count - 1
            sb.Append(a.fn.큞퀨())
            sb.Append(rq.ParameterNames(count))
            sb.Append(a.fn.퀈큉())
            sb.Append(rq.ParameterValues(count))
        Next

        ' The response shares the request's RequestId. If there is none, neither box gets text,
        ' even though sb was built.
        rs = CType(Response(rq.RequestId), MyResponse)

        If Not rs Is Nothing Then
            ' The result is split on '~' and each piece is numbered from 1. For example, "A~B~"
            ' gives three pieces, "A", "B" and "", numbered 1 to 3, because a trailing separator
            ' yields an empty last piece.
            sResultArray = rs.ResultString.Split(splitChar)

            sb2.Append(a.fn.큎퀻())
            sb2.Append(a.fn.큞퀨())

            sb2.Append(rs.TimeOfResponse)
            sb2.Append(a.fn.큞퀨())

            sb2.Append(rs.ResultString)
            sb2.Append(a.fn.큞퀨())

            sb2.Append(a.fn.큞퀨())

            For count = 0 To sResultArray.Length - 1
                sb2.Append(a.fn.큎큟())
                sb2.Append(count + 1)
                sb2.Append(a.fn.큞퀨())
                sb2.Append(sResultArray(count))
                sb2.Append(a.fn.큞퀨())
            Next

            rtfRequest.Text = sb.ToString
            rtfResponse.Text = sb2.ToString
        End If

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Same layout as the time-based view, but without the request time and the response time
    ''' lines.
    ''' </summary>
    Private Sub lbxServlet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxServlet.SelectedIndexChanged
        Dim req As MyRequest
        Dim source As MyResponse

        Dim sResultArray() As String
        Dim count As Integer

        Dim splitChar(0) As Char

        Dim sb As New StringBuilder
        Dim sb2 As New StringBuilder

        splitChar(0) = "~"c

        Me.SuspendLayout()

        rtfRequest.Clear()
        rtfResponse.Clear()

        req = CType(lbxServlet.SelectedItem, MyRequest)
        If req Is Nothing Then
            Me.ResumeLayout()
            Exit Sub
        End If

        sb.Append(a.fn.큎퀧())
        sb.Append(req.URL)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎큖())
        sb.Append(req.ServerName)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎퀁())
        sb.Append(req.ServletName)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎큢())
        sb.Append(req.MethodCalled)
        sb.Append(a.fn.큞퀨())

        sb.Append(a.fn.큎큋())

        For count = 0 To req.ParameterNames.Count - 1
            sb.Append(a.fn.큞퀨())
            sb.Append(req.ParameterNames(count))
            sb.Append(a.fn.퀈큉())
            sb.Append(req.ParameterValues(count))
        Next

        source = CType(Response(req.RequestId), MyResponse)

        If Not source Is Nothing Then
            sResultArray = source.ResultString.Split(splitChar)

            sb2.Append(source.ResultString)
            sb2.Append(a.fn.큞퀨())

            sb2.Append(a.fn.큞퀨())

            For count = 0 To sResultArray.Length - 1
                sb2.Append(a.fn.큎큟())
                sb2.Append(count + 1)
                sb2.Append(a.fn.큞퀨())
                sb2.Append(sResultArray(count))
                sb2.Append(a.fn.큞퀨())
            Next

            rtfRequest.Text = sb.ToString
            rtfResponse.Text = sb2.ToString
        End If

        Me.ResumeLayout()
    End Sub


    Private Sub cboServlet_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServlet.SelectedValueChanged
        Dim sServlet As String
        Dim rqList As ArrayList
        Dim rq As MyRequest

        lbxServlet.Items.Clear()
        ' The servlet name is read through CallByName as a property of the selected item, with the
        ' property name supplied by a.fn.
        sServlet = CStr(CallByName(cboServlet.SelectedItem, a.fn.퀾(), CallType.Get))

        ' This uses the list stored by the last FillServletCombo call, not a fresh query.
        rqList = CType(htServletRequests(sServlet), ArrayList)

        For count As Integer = 0 To rqList.Count - 1
            rq = CType(rqList(count), MyRequest)
            lbxServlet.Items.Add(rq)
        Next
    End Sub

    ''' <summary>
    ''' This handler and optServletRequset_CheckedChanged both react to the same switch. Either
    ''' branch brings one panel forward and refills only the list for that panel.
    ''' </summary>
    Private Sub optTimeBased_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeBased.CheckedChanged
        If optTimeBased.Checked Then
            grbTimeBased.BringToFront()
            FillTimeBasedList()
        Else
            grbServletTime.BringToFront()
            FillServletCombo()
        End If
    End Sub

    Private Sub optServletRequset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optServletRequset.CheckedChanged
        If optServletRequset.Checked Then
            grbServletTime.BringToFront()
            FillServletCombo()
        Else
            grbTimeBased.BringToFront()
            FillTimeBasedList()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the current view from whatever Request holds now, picking up entries logged since
    ''' the last fill.
    ''' </summary>
    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        If optServletRequset.Checked Then
            grbServletTime.BringToFront()
            FillServletCombo()
        Else
            grbTimeBased.BringToFront()
            FillTimeBasedList()
        End If
    End Sub

    Private Sub btnWriteToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteToFile.Click
        ' WriteToTextFile reports success as a Boolean. On success the path built under
        ' Application.StartupPath is opened with Process.Start. On failure only a message is
        ' shown.
        If HTTPHelper.WriteToTextFile() Then
            CommonDialog.MyMessage.Show(a.fn.퀈(), a.fn.퀈(), a.fn.큎퀱())
            Process.Start(Application.StartupPath & a.fn.큎퀄())
        Else
            CommonDialog.MyMessage.Show(a.fn.퀈(), a.fn.퀈(), a.fn.큎큯())
        End If
    End Sub

End Class

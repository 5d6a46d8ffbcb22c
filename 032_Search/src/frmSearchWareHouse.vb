' Lets a user search warehouse entries and passes the chosen keys back to the caller through the
' SelectionFinished event. Refresh clears the inherited list. For the stocks option it then reads
' the status in the first record of m_CurrentList: a zero status can show a count message, and any
' other status shows that record's text as an error. Done gathers keys in single-select mode, then
' raises SelectionFinished if multiple_keys holds any entries and warns otherwise.
Imports RecordSplitter
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports System.Data
Imports CommonDialog
Imports GUI
Imports DataForStocks


Partial Public Class frmSearchWareHouse

	Private arr_WareHouseData() As String
	Private arr_Key() As String

	Private multiple_keys As Collection
	Private m_CurrentList As RecordHelper
	Private m_Multiselect As Boolean
	Private m_Connection As SQLiteConnection
    Public Event SelectionFinished As SelectionDone

	Public Sub New()
		MyBase.New()

		arr_WareHouseData = New String(5) {}
		arr_Key = New String(5) {}
		multiple_keys = New Collection

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim DFS As DataForStocks.GetDataForStocks
        Dim sz As String = ML.Res.DefaultText
        Dim dtab As DataTable
        Cursor.Current = Cursors.WaitCursor

        ctlInheritedList.Clear()
        If cboList.Text = ML.Res.ListOptionStocks Then
            DFS = DataForStocks.GetDataForStocks.GetInstance
            ' Field (0,0) is read as a status code, and only zero takes the message path.
            ' Convert.ToInt16 throws if the text is not numeric.
            If Convert.ToInt16(m_CurrentList.getField(0, 0)) = 0 Then
                ' The message appears only when field (0,2) is non-blank and greater than zero.
                ' For "3" it reads prefix + "3" + middle + the default text from the marker
                ' onward.
                If m_CurrentList.getField(0, 2).Trim.Length > 0 Then
                    If Convert.ToInt16(m_CurrentList.getField(0, 2).Trim) > 0 Then
                        sz = sz.Substring(sz.IndexOf(ML.Res.MessageMarker))
                        sz = ML.Res.MessagePrefix + m_CurrentList.getField(0, 2) + ML.Res.MessageMiddle + sz
                        ctlInheritedList.SetMessage(sz)
                    End If
                End If
            Else
                ' The cursor is reset before the modal dialog so it does not stay as a wait
                ' cursor.
                Me.Cursor = Cursors.Default
                MyMessage.Show(m_CurrentList.getField(0, 1), ML.Res.DefaultText, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            End If
        End If
        If cboList.Text = ML.Res.ListOptionLocal Then
            Dim DRI As SQLiteDataReader = Nothing
            Try


            Catch ex As Exception
                Me.Cursor = Cursors.Default
                If DRI IsNot Nothing Then
                    DRI.Close()
                End If
                MyMessage.Show(ML.Res.ErrorPrefix + ex.Message + ML.Res.ErrorSuffix, ML.Res.DefaultText, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            End Try
        End If
    End Sub

    Private Sub btnDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDone.Click
        ' makeKeys runs only in single-select mode, before the key count is checked.
        If m_Multiselect = False Then
            makeKeys()
        End If

        If multiple_keys.Count > 0 Then 'Raise the event
            Dim ev As New WarehouseSearchEventargs(multiple_keys)
            RaiseEvent SelectionFinished(Me, ev)
        Else
            MyMessage.Show(ML.Res.NoSelectionMessage, ML.Res.DefaultText, Me.Text, CustomDialogIcons.Error)
        End If


    End Sub

    Private Sub makeKeys()

    End Sub

    Public Property MultiSelect() As Boolean
        Get
            Return m_Multiselect
        End Get
        Set(ByVal Value As Boolean)
            m_Multiselect = Value
            ' Keeps the list control's selection mode in step with the form's flag.
            ctlInheritedList.MultiSelect = Value
        End Set
    End Property

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As WarehouseSearchEventargs)

    Private Sub frmSearchWareHouse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class

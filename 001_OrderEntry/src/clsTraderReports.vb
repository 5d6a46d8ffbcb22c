' Defines two list-view row types that keep a user's identifiers and names alongside the text the
' list shows, plus a comparer that sorts list views by one column. EmployeeItem shows the
' back-office id and first name as one combined text. UserItem fills one subitem per field, so
' each field becomes its own column. The comparer orders any two ListViewItem rows, including both
' row types, by the text of a chosen subitem index. Each constructor sets the displayed text once,
' so changing a property later updates the stored value but not what the list shows.
#Region "EmployeeItem Class: For job list"
''' <summary>
''' The constructor never sets Status, so it stays Nothing until a caller assigns it.
''' </summary>
Friend Class EmployeeItem
    Inherits System.Windows.Forms.ListViewItem

    Private mstrUSId As String
    Private mstrFname As String
    Private mstrLname As String
    Private mstrStatus As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String


    Public Property USId() As String
        Get
            USId = mstrUSId
        End Get
        Set(ByVal Value As String)
            mstrUSId = Value
        End Set
    End Property

    Public Property FName() As String
        Get
            FName = mstrFname
        End Get
        Set(ByVal Value As String)
            mstrFname = Value
        End Set
    End Property

    Public Property LName() As String
        Get
            LName = mstrLname
        End Get
        Set(ByVal Value As String)
            mstrLname = Value
        End Set
    End Property

    Public Property Status() As String
        Get
            Status = mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            LoginId = mstrLoginId
        End Get
        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            BackOfficeId = mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property

    Public Sub New(ByVal pstrUSId As String, ByVal pstrFname As String, ByVal pstrLname As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String)
        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
        ' Last name and login id are stored but not shown; for example, back-office id "B12" and
        ' first name "Ann" display as "B12     Ann", with five spaces between them.
        Text = pstrBackOfficeId & "     " & pstrFname
    End Sub
End Class
#End Region
#Region "UserItem Class: For User list"
Friend Class UserItem
    Inherits System.Windows.Forms.ListViewItem

    Private mstrUSId As String
    Private mstrFname As String
    Private mstrLname As String
    Private mstrStatus As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String
    Private mstrMTMAdmin As String

    Public Property USId() As String
        Get
            USId = mstrUSId
        End Get
        Set(ByVal Value As String)
            mstrUSId = Value
        End Set
    End Property

    Public Property FName() As String
        Get
            FName = mstrFname
        End Get
        Set(ByVal Value As String)
            mstrFname = Value
        End Set
    End Property

    Public Property LName() As String
        Get
            LName = mstrLname
        End Get
        Set(ByVal Value As String)
            mstrLname = Value
        End Set
    End Property

    Public Property Status() As String
        Get
            Status = mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            LoginId = mstrLoginId
        End Get
        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            BackOfficeId = mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property

    Public Property MTMAdmin() As String
        Get
            MTMAdmin = mstrMTMAdmin
        End Get
        Set(ByVal Value As String)
            mstrMTMAdmin = Value
        End Set
    End Property
    Public Sub New(ByVal pstrUSId As String, ByVal pstrFname As String, ByVal pstrLname As String, ByVal pstrStatus As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String, ByVal pstrMTMAdmin As String)
        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrStatus = pstrStatus
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
        mstrMTMAdmin = pstrMTMAdmin
        ' This fixes the column order the comparer indexes: 0 is USId, 1 first name, 2 last name,
        ' 3 status, 4 login id, 5 back-office id and 6 MTMAdmin.
        Text = pstrUSId
        SubItems.Add(pstrFname)
        SubItems.Add(pstrLname)
        SubItems.Add(pstrStatus)
        SubItems.Add(pstrLoginId)
        SubItems.Add(pstrBackOfficeId)
        SubItems.Add(pstrMTMAdmin)
    End Sub
End Class
#End Region
#Region "Order comparer for sorting by different columns"
''' <summary>
''' Sorts rows by the text of a single subitem column; the parameterless constructor uses column 0,
''' which is the item's own Text.
''' </summary>
Friend Class ListViewItemComparer
    Implements System.Collections.IComparer

    Private col As Integer
    Public Sub New()
        col = 0
    End Sub
    Public Sub New(ByVal column As Integer)
        col = column
    End Sub
    ''' <summary>
    ''' Both arguments are cast to ListViewItem, so any other object type throws. A column index
    ''' past an item's subitems also throws, and an EmployeeItem has only index 0. String.Compare
    ''' orders text rather than numbers, so "10" sorts before "9".
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim iCompareValue As Integer = -1
        iCompareValue = String.Compare(CType(x, System.Windows.Forms.ListViewItem).SubItems(col).Text, (CType(y, System.Windows.Forms.ListViewItem).SubItems(col).Text))
        Return iCompareValue
    End Function
End Class
#End Region

' A list-view row that holds one contract's category, code, English and local names, category name
' and remark, and shows the category name and code as its text.
Namespace 큕
Friend Class ContractListItem
    Inherits System.Windows.Forms.ListViewItem
    Public Property Category As String
        Get
            Return categoryValue
        End Get
        Set(value As String)
            categoryValue = value
        End Set
    End Property
    Public Property Code As String
        Get
            Return codeValue
        End Get
        Set(value As String)
            codeValue = value
        End Set
    End Property
    Public Property EnglishName As String
        Get
            Return englishNameValue
        End Get
        Set(value As String)
            englishNameValue = value
        End Set
    End Property
    Public Property Remark As String
        Get
            Return remarkValue
        End Get
        Set(value As String)
            remarkValue = value
        End Set
    End Property
    Public Property LocalName As String
        Get
            Return localNameValue
        End Get
        Set(value As String)
            localNameValue = value
        End Set
    End Property
    Public Property CategoryName As String
        Get
            Return categoryNameValue
        End Get
        Set(value As String)
            categoryNameValue = value
        End Set
    End Property
    ''' <summary>
    ''' Backing fields, set by the constructor and the matching properties above.
    ''' </summary>
    Private categoryValue As String
    Private codeValue As String
    Private englishNameValue As String
    Private remarkValue As String
    Private localNameValue As String
    Private categoryNameValue As String
    ''' <summary>
    ''' Remark is not a parameter, so it stays Nothing until assigned through its property; the
    ''' fourth argument fills LocalName.
    ''' </summary>
    Sub New(분류 As String, 종목코드 As String, 종목영문명 As String, 종목한글명 As String, 분류명 As String)
        categoryValue = 분류
        codeValue = 종목코드
        englishNameValue = 종목영문명
        localNameValue = 종목한글명
        categoryNameValue = 분류명
        ' Text is built only here, so setting Code or CategoryName later leaves the displayed text
        ' showing the constructor values.
        Me.Text = 분류명 & a.fn.퀲큎() & 종목코드
    End Sub
End Class
End Namespace

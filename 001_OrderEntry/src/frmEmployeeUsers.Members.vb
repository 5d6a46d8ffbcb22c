''' <summary>
''' Members that the files of frmEmployeeUsers use and no file declares.
''' </summary>
Partial Public Class frmEmployeeUsers

    Friend LoginMsg010 As Object

    Friend LoginMsg011 As Object

    Friend LoginMsg013 As Object

    Friend LoginMSg014 As Object

    Friend LoginMSg015 As Object

    Friend LoginMsg016 As Object

    Friend LoginMSg017 As Object

    Friend LoginMSg044 As Object

    Friend LoginMsg1 As Object

    Friend LoginMsg10 As Object

    Friend LoginMsg12 As Object

    Friend LoginMsg4 As Object

    Friend LoginMsg6 As Object

    Friend LoginMsg7 As Object

    Friend LoginMsg8 As Object

    Friend LoginMsg9 As Object

    Friend LoginMsgJ2 As Object

    Friend LoginMsgJ3 As Object

End Class

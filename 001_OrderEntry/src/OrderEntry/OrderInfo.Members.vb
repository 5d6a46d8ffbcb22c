Namespace OrderEntry

''' <summary>
''' Members that the files of OrderInfo use and no file declares.
''' </summary>
Partial Class OrderInfo

    Friend objDataHandler As Object

End Class

End Namespace

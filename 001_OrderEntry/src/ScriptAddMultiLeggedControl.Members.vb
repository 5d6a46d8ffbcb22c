''' <summary>
''' Members that the files of ScriptAddMultiLeggedControl use and no file declares.
''' </summary>
Partial Class ScriptAddMultiLeggedControl

    Friend GlobalVariables As Object

End Class

''' <summary>
''' Declares Form1 with an empty class body, so it adds no members or behavior.
''' </summary>
Friend Class Form1

End Class

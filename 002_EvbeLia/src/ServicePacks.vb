''' <summary>
''' An empty class that holds no members, fields or code.
''' </summary>
Public Class ServicePacks

End Class

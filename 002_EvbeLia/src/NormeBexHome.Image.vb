Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub Mount_Dism(ByVal MountDir As String, ByVal wimfile As String, ByVal index As Integer, ByVal readOnlyMount As Boolean, ByVal waitExit As Boolean)
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Sub

    Private Sub UnMountImage(ByVal MountDir As String, ByVal wimfile As String, ByVal index As Integer, ByVal commit As Boolean)
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Sub

    Private Sub Image_Cleanup()
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Sub

    Private Function getImageName(ByVal wimfile As String) As String()
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Function

    Private Function getImageDetails(ByVal wimfile As String, ByVal index As String) As String
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Function

    Private Sub BootWim_Winsxs(ByVal bootImageCount As Integer)
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Sub

    Private Sub Export(ByVal osFolder As String)
        Throw New NotImplementedException("Loading an image and saving it back: wimgapi, DISM and imagex stand-ins")
    End Sub
End Class

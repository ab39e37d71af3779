''' <summary>
''' Members added to this module are callable unqualified wherever EvbeLia is in scope.
''' </summary>
Module LanguageX
    ' The loop variable of "For Each str In ..." (NormeBexHome.24.vb).
    Public str As String

    ' "words.Item(0)" on the String() that Split returns (NormeBexHome.Registry.vb).
    <System.Runtime.CompilerServices.Extension()>
    Public Function Item(Of T)(ByVal items() As T, ByVal index As Integer) As T
        Return items(index)
    End Function

    ' GetObject (NormeBexHome.43.vb): the WMI System Restore moniker goes to the stand-in in stubs/SystemRestore;
    ' any other path is left to the runtime.
    Public Function GetObject(ByVal PathName As String) As Object
        If PathName.StartsWith("winmgmts:") AndAlso PathName.EndsWith("root/default:SystemRestore") Then Return New SystemRestore.SystemRestore()
        Return Interaction.GetObject(PathName)
    End Function
End Module

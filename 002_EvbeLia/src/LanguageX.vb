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
End Module

''' <summary>
''' Members added to this module are callable unqualified wherever EvbeLia is in scope.
''' </summary>
Module LanguageX

End Module

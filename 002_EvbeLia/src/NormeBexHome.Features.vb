Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub add_Features()
        Throw New NotImplementedException("Features Removal tab: add_Features, getFeatures, permanentlyRemove, permanentlyremove_services, ChgOwner")
    End Sub

    Private Sub getFeatures()
        Throw New NotImplementedException("Features Removal tab: add_Features, getFeatures, permanentlyRemove, permanentlyremove_services, ChgOwner")
    End Sub

    Private Sub permanentlyRemove()
        Throw New NotImplementedException("Features Removal tab: add_Features, getFeatures, permanentlyRemove, permanentlyremove_services, ChgOwner")
    End Sub

    Private Sub permanentlyremove_services()
        Throw New NotImplementedException("Features Removal tab: add_Features, getFeatures, permanentlyRemove, permanentlyremove_services, ChgOwner")
    End Sub
End Class

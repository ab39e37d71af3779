Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub regMount()
        Throw New NotImplementedException("The image's registry hives: regMount, regUnMount, takeOwnerShipReg, getRegServiceStatus; reg.exe and subinacl.exe stand-ins")
    End Sub

    Private Sub regUnMount()
        Throw New NotImplementedException("The image's registry hives: regMount, regUnMount, takeOwnerShipReg, getRegServiceStatus; reg.exe and subinacl.exe stand-ins")
    End Sub

    Private Sub takeOwnerShipReg()
        Throw New NotImplementedException("The image's registry hives: regMount, regUnMount, takeOwnerShipReg, getRegServiceStatus; reg.exe and subinacl.exe stand-ins")
    End Sub

    Private Sub getRegServiceStatus()
        Throw New NotImplementedException("The image's registry hives: regMount, regUnMount, takeOwnerShipReg, getRegServiceStatus; reg.exe and subinacl.exe stand-ins")
    End Sub
End Class

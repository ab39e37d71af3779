Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Private Sub Add_Reg_Security()
        Throw New NotImplementedException("Tweaks and Un-Attended: Add_Reg_Security, Add_Reg_System, Add_Reg_VisualEffects, Create_INF, inf_Count_Addreg, MakeXML")
    End Sub

    Private Sub Add_Reg_System()
        Throw New NotImplementedException("Tweaks and Un-Attended: Add_Reg_Security, Add_Reg_System, Add_Reg_VisualEffects, Create_INF, inf_Count_Addreg, MakeXML")
    End Sub

    Private Sub Add_Reg_VisualEffects()
        Throw New NotImplementedException("Tweaks and Un-Attended: Add_Reg_Security, Add_Reg_System, Add_Reg_VisualEffects, Create_INF, inf_Count_Addreg, MakeXML")
    End Sub

    Private Sub Create_INF()
        Throw New NotImplementedException("Tweaks and Un-Attended: Add_Reg_Security, Add_Reg_System, Add_Reg_VisualEffects, Create_INF, inf_Count_Addreg, MakeXML")
    End Sub

    Private Function inf_Count_Addreg(ByVal count As Integer) As String
        Throw New NotImplementedException("Tweaks and Un-Attended: Add_Reg_Security, Add_Reg_System, Add_Reg_VisualEffects, Create_INF, inf_Count_Addreg, MakeXML")
    End Function

    Private Sub MakeXML()
        Throw New NotImplementedException("Tweaks and Un-Attended: Add_Reg_Security, Add_Reg_System, Add_Reg_VisualEffects, Create_INF, inf_Count_Addreg, MakeXML")
    End Sub
End Class

Public NotInheritable Class SplashScreen1

    Public Sub New()
        InitializeComponent()
        ' Set here, not in Load: after the splash closes, NormeBexHome reads a fresh default
        ' instance whose Load never ran.
        Version.Text = My.Application.Info.Version.ToString()
    End Sub

End Class

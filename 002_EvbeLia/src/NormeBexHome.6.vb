Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

End Class

''' <summary>
''' Combo indices named for NormeBexHome.42.vb: each value is the index of that item in its combo.
''' </summary>
Namespace RTHelper
    Public Enum Priority
        High = 0
        AboveNormal = 1
        Normal = 2
        BelowNormal = 3
    End Enum
    ' cbo_task_Settings: "Custom...."
    Public Enum CTask
        do_nothing = 0
    End Enum
    ' cbo_ControlPanel_View: "Category"
    Public Enum LView
        Default_ = 0
    End Enum
    ' cbo_Security_AntiSpyware, cbo_Security_UAC, cbo_Security_WindowsFirewall: "Default"
    Public Enum SpynWare
        recommendedsecurity = 0
    End Enum
    Public Enum UAC
        lowestwarninglevel = 0
    End Enum
    Public Enum WindowsFireWall
        turnoffwindowsfirewall = 0
    End Enum
    ' cbo_services_preset: "Default"
    Public Enum Tservices
        disabledefault = 0
    End Enum
End Namespace

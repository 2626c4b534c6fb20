''' <summary>
''' Settings shared by every form, and the unit and type names the sizing forms use. Each enum
''' value is the ID the stored records and Conversions use: 1 = °F, 1 = psi, 1 = HP, 1 = absolute
''' and 2 = gauge, and MultiStageDrive 1 = one drive through both stages.
''' </summary>
Module Globals
    ''' <summary>
    ''' "Yes" once the administrator has signed in; anything else is the user view.
    ''' </summary>
    Public gAdminMode As String = ""
    ''' <summary>
    ''' "On" or "Off", following the Admin H2 Warning menu item, which starts checked.
    ''' </summary>
    Public gAdminH2Warning As String = "On"

    Public Enum TemperatureEnumerated
        Fahrenheit = 1
    End Enum

    ''' <summary>
    ''' Holds both pressure types and the psi unit ID.
    ''' </summary>
    Public Enum PressureEnumerated
        Absolute = 1
        Gage = 2
        PSI = 1
    End Enum

    Public Enum eTempUOM
        DegF = 1
        DegC = 2
    End Enum

    Public Enum eForcePressureUOM
        psia = 1
    End Enum

    ''' <summary>
    ''' Abs is also passed as the psi unit ID.
    ''' </summary>
    Public Enum eForcePresType
        Abs = 1
        Gage = 2
    End Enum

    Public Enum DischgPressureType
        Absolute = 1
        Gauge = 2
    End Enum

    Public Enum MultiStageDrives
        BothStages = 1
    End Enum

    ''' <summary>
    ''' English is the first ID of every unit list (°F, psi, HP, ACFM) and the absolute pressure
    ''' type.
    ''' </summary>
    Public Enum Units
        English = 1
    End Enum
End Module

''' <summary>
''' The user interface that Melvotix starts with (Registration.GUIType; written from its callers in 003).
''' </summary>
Public Enum GUITypes
    Standard
    MelvoTix17
    MelvoTix17Ribbon
End Enum

''' <summary>
''' The user interface that Melvotix starts with (Registration.GUIType, read in 003).
''' </summary>
Public Enum GUITypes
    Standard
    MelvoTix17
    MelvoTix17Ribbon
End Enum

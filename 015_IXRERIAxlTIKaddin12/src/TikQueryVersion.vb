''' <summary>
''' Selects between two query variants: VB6 maps to 0 and NETQ to 1.
''' </summary>
Public Enum TikQueryVersion
    VB6 = 0
    NETQ = 1
End Enum

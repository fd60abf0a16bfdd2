' Stand-in for the Xceed.UI assembly (Xceed's shared look settings): only the UIStyle enumeration that
' the suite's grids set. The stand-in controls draw with the plain WinForms look whatever the value.
Namespace Xceed.UI
    Public Enum UIStyle
        WindowsClassic = 0
        System = 1
        Office2000 = 2
        Office2k = 2
        Office2003 = 3
        Office2006Black = 4
    End Enum
End Namespace

''' <summary>
''' Byte identifiers for applications, numbered from 1; AppTikDll and AppPlatform share the value 5.
''' </summary>
Module AppId
    ' начальный идентификатор TIKей кодов
    Public Const AppTiK As Byte = 1
    Public Const AppMelvoTix As Byte = 2
    Public Const AppRegister As Byte = 3
    Public Const AppSetup1 As Byte = 4
    Public Const AppTikDll As Byte = 5
    Public Const AppPlatform As Byte = 5
End Module

' Declares a public class that defines no fields, properties or methods.
Imports IXRERIA.UI.Buttons
Imports IXRERIA.LANG

Public Class clsCubeSetting

End Class

' Declares a Friend class that has no members.
Imports IXRERIA.UI.Buttons
Imports IXRERIA.LANG

Class clsCubSettings

End Class

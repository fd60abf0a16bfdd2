' Declares an empty window class with no code of its own.
Imports System.Windows

Public Class frmlogRtfClass
    Inherits Window


End Class

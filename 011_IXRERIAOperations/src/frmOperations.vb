' Holds the private state of a form derived from frmGradient: the active action group, an
' operations object, server and database names, a tree-changed flag and a component container.
Imports IXRERIA.UI.Forms
Imports IXRERIA.UI
Imports System.ComponentModel
Imports IXRERIA.UI.Progress.frmStatus
Imports IXRERIA.Logs
Imports IXRERIA.UI.Forms.TreeWiew

Imports IXRERIA.DataLib
Partial Public Class frmOperations
    Inherits IXRERIA.UI.Forms.frmGradient

    Private _ActiveActionGroup As _ActionGroup

    'objects
    Private Operations As comOperations

    Private ServerName As String
    Private DbName As String

    Private TreeChanged As Boolean

    Private components As System.ComponentModel.IContainer

End Class

Option Strict On
Option Explicit On
Imports System.Data.SqlClient

Partial Class Indexes
    Inherits System.ComponentModel.Component

    Friend WithEvents SqlInsertCommand7 As SqlCommand
    Friend WithEvents SqlUpdateCommand7 As SqlCommand
    Friend WithEvents SqlDeleteCommand7 As SqlCommand
End Class

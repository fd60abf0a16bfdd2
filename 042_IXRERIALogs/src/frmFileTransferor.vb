''' <summary>
''' The "send logs/files to support" window under the name that frmMsgBox and 003 use
''' (IXRERIA.Logs.frmFileTransferor); the form itself is 035's IXRERIA.FileTransfer.frmFileTransferor.
''' </summary>
Public Class frmFileTransferor
    Inherits IXRERIA.FileTransfer.frmFileTransferor
End Class

' frmMsgBox (042) hides this form's Friend buttons ButtonZipFiles and btnSend before showing it.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("IXRERIALogs")>

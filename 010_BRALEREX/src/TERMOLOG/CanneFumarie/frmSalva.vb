' Declares a form class that has no members of its own.
Namespace TERMOLOG.CanneFumarie
Public Class frmSalva

End Class
End Namespace

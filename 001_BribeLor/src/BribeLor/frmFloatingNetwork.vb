' Declares a form class that adds no members or behavior here.
Namespace BribeLor
Public Class frmFloatingNetwork

End Class
End Namespace

' Declares the frmGruppi form in EcArch; no members are defined here.
Namespace EcArch
Public Class frmGruppi

End Class
End Namespace

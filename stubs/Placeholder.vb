Namespace Valvano
End Namespace

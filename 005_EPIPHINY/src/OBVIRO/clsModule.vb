' Declares a class that has no members, state or behaviour.
Namespace EPIPHINY
Public Class clsModule
End Class
End Namespace

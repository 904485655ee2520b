' Declares the Desktop class in the NUserControls namespace; it has no members, base type or
' behavior.
Namespace NUserControls
Public Class Desktop

End Class
End Namespace

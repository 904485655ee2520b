' Declares an empty public class, with no members, in the NUserControls namespace.
Namespace NUserControls
Public Class Release

End Class
End Namespace

Namespace NLibrary.NModels
  ''' <summary>A port of the firewall: in how many profiles it is configured and enabled, and its rule's name.</summary>
  Public Class FirewallPort
    Public Property pNumber As Integer
    Public Property pCountAvailable As Integer
    Public Property pCountEnabled As Integer
    Public Property pName As String
  End Class
End Namespace

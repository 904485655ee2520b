Namespace NLibrary.NModels
  ''' <summary>Two suites are the same when version and architecture match.</summary>
  Public Class OfficeComparer
    Implements IEqualityComparer(Of Office)

    ''' <summary>
    ''' pRegistryKey and pApplications are ignored, so two installs with one version and
    ''' architecture count as one.
    ''' </summary>
    Public Overloads Function Equals(ByVal iX As Office, ByVal iY As Office) As Boolean Implements IEqualityComparer(Of Office).Equals
      Return iX.pVersion = iY.pVersion AndAlso iX.pArchitecture = iY.pArchitecture
    End Function

    Public Overloads Function GetHashCode(ByVal iOffice As Office) As Integer Implements IEqualityComparer(Of Office).GetHashCode
      ' OFFICE_2016 (9) with X64 (2) gives 9 * 8 + 2 = 74; the architecture stays below 8, so
      ' different pairs get different hashes.
      Return iOffice.pVersion * 8 + iOffice.pArchitecture
    End Function
  End Class
End Namespace

Imports System.IO
Imports System.Xml.Serialization
Imports FenvaLio.NData

''' <summary>
''' The parts that nothing in the program opens: the product overview (J46) and the device list (J47).
''' </summary>
Public Class ProductTests

  <Fact>
  Public Sub ProductShowsOneRootNodePerDatabaseWithItsApplications()
    ' Two admin folders under one root, each with its own BRIGHT.ini; the Product control finds
    ' them through the BRIGHT root set below.
    Dim lRoot As String = mCreateTempFolder("product-")
    Dim lData1 As String = Path.Combine(lRoot, "Admin1", "Data1.mdb")
    Dim lData2 As String = Path.Combine(lRoot, "Admin2", "Data2.mdb")
    Directory.CreateDirectory(Path.GetDirectoryName(lData1))
    Directory.CreateDirectory(Path.GetDirectoryName(lData2))
    ' App1 and App2 both name Data1.mdb in DataPadNaam, so both end up under that database's node;
    ' the [Data1.mdb] section only adds its DataVersie.
    File.WriteAllText(Path.Combine(lRoot, "Admin1", "BRIGHT.ini"), String.Join(vbCrLf, "[App1.mde]", "AppsVersie=5.1", "DataPadNaam=" & lData1,
      "[Data1.mdb]", "DataVersie=12", "[App2.mde]", "AppsVersie=5.2", "DataPadNaam=" & lData1))
    ' App4 names no database: it has no node, and the others still show.
    File.WriteAllText(Path.Combine(lRoot, "Admin2", "BRIGHT.ini"), String.Join(vbCrLf, "[Data2.mdb]", "DataVersie=3", "[App4.mde]", "AppsVersie=1", "[App3.mde]", "AppsVersie=1", "DataPadNaam=" & lData2))
    ' mSetBright sets the root that the Product control reads; Finally sets it back to Nothing so
    ' that later tests don't inherit this temp root.
    Dim lFolder As New FenvaLio.NLibrary.NControllers.Folder(Nothing)
    Try
      lFolder.mSetBright(lRoot)
      Using lForm As Form = mShowOnForm(New FenvaLio.NUserControls.Product())
        Dim lTree As TreeView = mFind(Of TreeView)(lForm, "wTrvProductOverview")
        ' Each root node becomes "text: child, child", and the nodes are sorted, so the test
        ' checks the grouping but not the order of the roots.
        Dim lNodes As String() = lTree.Nodes.Cast(Of TreeNode)().Select(Function(iNode) iNode.Text & ": " & String.Join(", ", iNode.Nodes.Cast(Of TreeNode)().Select(Function(iChild) iChild.Text))).OrderBy(Function(iText) iText).ToArray()
        ' An application's path is its ini's folder plus its section name, for example
        ' Admin1\App2.mde, even though its data lies elsewhere.
        Assert.Equal(New String() {
          "Data1.mdb (" & lData1 & "): App1.mde (" & Path.Combine(lRoot, "Admin1", "App1.mde") & "), App2.mde (" & Path.Combine(lRoot, "Admin1", "App2.mde") & ")",
          "Data2.mdb (" & lData2 & "): App3.mde (" & Path.Combine(lRoot, "Admin2", "App3.mde") & ")"}, lNodes)
      End Using
    Finally
      lFolder.mSetBright(Nothing)
      Directory.Delete(lRoot, True)
    End Try
  End Sub

  <Fact>
  Public Sub DeviceWritesReadsAndReplacesDevicesXml()
    ' The CodeBase location points next to the built assembly, which is where this Devices.xml is
    ' expected.
    Dim lPath As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(NControllers.Device).Assembly.CodeBase).LocalPath), "Devices.xml")
    Dim lSerializer As New XmlSerializer(GetType(List(Of NModels.Device)))
    Dim lRead As Func(Of String) = Function()
                                     Using lStream As FileStream = File.OpenRead(lPath)
                                       Return String.Join("|", CType(lSerializer.Deserialize(lStream), List(Of NModels.Device)))
                                     End Using
                                   End Function
    Try
      ' With no file, the controller falls back to its 13 standard devices and writes them out,
      ' which lRead confirms.
      File.Delete(lPath)
      Dim lStandard As String = String.Join("|", New NControllers.Device().pItems)
      Assert.Equal(13, lStandard.Split("|"c).Length)
      Assert.StartsWith("Motorola MC70 (\Application)|", lStandard)
      Assert.Equal(lStandard, lRead())

      Using lStream As FileStream = File.Create(lPath)
        lSerializer.Serialize(lStream, New List(Of NModels.Device) From {New NModels.Device("Own", "\Root")})
      End Using
      ' A file that can be read replaces the standard list completely.
      Assert.Equal("Own (\Root)", String.Join("|", New NControllers.Device().pItems))

      ' A file that can't be parsed gives the standard list again, and it is also rewritten with
      ' that list.
      File.WriteAllText(lPath, "<corrupt")
      Assert.Equal(lStandard, String.Join("|", New NControllers.Device().pItems))
      Assert.Equal(lStandard, lRead())
    Finally
      ' Deleted again so that the next run also starts from the standard list.
      File.Delete(lPath)
    End Try
  End Sub

End Class

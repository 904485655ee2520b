' Fills the system information panel with the operating system caption, bitness, processor,
' memory, disk space, update counts and registered .NET Framework versions. mUpdate hands one
' ThreadStart delegate per label to the inherited mStart, both on load and when the refresh button
' is clicked. Each worker first shows "Loading..", then writes its value through mSetLabel, or
' shows "Failed" and logs the exception. The disk and update workers use controllers created in
' the load handler, so the load handler must create them before the first mUpdate call. Closing
' the control cancels the update controller.
Imports BRIGHT_Framework_Lib_Services
Imports BRIGHT_Framework_Lib_Ftp
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers
Imports System.Threading
Imports System.IO.Directory
Imports System.Management
Imports BRIGHT_Framework_Lib_Translation


Namespace NUserControls.NDesktop
Public Class Information
    Inherits BaseControl

#Region "Private Members"

    ''' <summary>
    ''' Both controllers are created in hOnControlLoad and stay Nothing in design mode.
    ''' </summary>
    Private _controllerApiUpdate As ApiUpdate
    Private _controllerDisk As Disk

#End Region

#Region "Protected Methods"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)
        ' Returning here in the designer skips creating the controllers and running any queries.
        If Me.DesignMode Then
            Return
        End If

        ' The controllers must exist before mUpdate runs, because mUpdateDiskspace and
        ' mUpdateUpdates use them without a null check.
        _controllerApiUpdate = New ApiUpdate(pForm)
        _controllerDisk = New Disk(pForm)

        Me.mUpdate()
    End Sub
    Protected Overrides Sub hOnControlClosing(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlClosing(iSender, iEventArgs)
        ' The check covers a close that follows a design-mode load, where the controller was never
        ' created.
        If _controllerApiUpdate IsNot Nothing Then _controllerApiUpdate.mCancel()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub hOnSystemInfoRefresh(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemInfoRefresh.Click
        Me.mUpdate()
    End Sub
    Private Sub mUpdate()
        ' The workers share no state, and each one updates only its own label and catches its own
        ' exceptions, so one failed query leaves the other labels unaffected.
        mStart(New ThreadStart() _
         {New ThreadStart(AddressOf mUpdateOs), _
          New ThreadStart(AddressOf mUpdateArchitecture), _
          New ThreadStart(AddressOf mUpdateProcessor), _
          New ThreadStart(AddressOf mUpdateMemory), _
          New ThreadStart(AddressOf mUpdateDiskspace), _
          New ThreadStart(AddressOf mUpdateUpdates), _
          New ThreadStart(AddressOf mUpdateFramework)})
    End Sub
    Private Sub mUpdateOs()
        Try
            Me.mSetLabel(Me.wLblSystemInfoOsValue, "Loading..")

            ' The Using block disposes both the WMI searcher and the collection that it returns.
            Using vQuery As New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem"),
                  vCollection As ManagementObjectCollection = vQuery.Get()
                ' Throwing on an empty result sends control to the Catch block, so the label shows
                ' "Failed" and is not left at "Loading..".
                If vCollection.Count = 0 Then Throw New Exception("No OS found")

                ' Only the first returned instance is read.
                Dim vOs As String = CStr(vCollection.Cast(Of ManagementObject).ElementAt(0).GetPropertyValue("Caption"))

                Me.mSetLabel(Me.wLblSystemInfoOsValue, vOs)
            End Using

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoOsValue, "Failed")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub
    Private Sub mUpdateArchitecture()
        Try
            Me.mSetLabel(Me.wLblSystemInfoBitValue, "Loading..")

            ' A new OS controller is created on every call instead of being kept in a field.
            Dim vOs As New OS(pForm)

            Dim vArchitecture As String = If(vOs.mIs64Bit(), "64-bit", "32-bit")

            Me.mSetLabel(Me.wLblSystemInfoBitValue, vArchitecture)

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoBitValue, "Failed")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub
    Private Sub mUpdateProcessor()
        Try
            Me.mSetLabel(Me.wLblSystemInfoProcessorValue, "Loading..")

            Using vQuery As New ManagementObjectSearcher("SELECT * FROM Win32_Processor"),
                  vCollection As ManagementObjectCollection = vQuery.Get()
                If vCollection.Count = 0 Then Throw New Exception("No OS found")

                ' Only the first processor instance is read, so a machine with more than one
                ' socket reports only that socket.
                Dim vObject As ManagementObject = vCollection.Cast(Of ManagementObject).ElementAt(0)
                ' The & operator turns both property values into text, so 4 cores at 3400 gives "4
                ' x 3400".
                Dim vProcessor As String = vObject.GetPropertyValue("NumberOfCores") & " x " & vObject.GetPropertyValue("MaxClockSpeed")

                Me.mSetLabel(Me.wLblSystemInfoProcessorValue, vProcessor)
            End Using

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoProcessorValue, "Failed")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub
    Private Sub mUpdateMemory()
        Try
            Me.mSetLabel(Me.wLblSystemInfoPhysicalMemoryValue, "Loading..")

            Dim vComputerInfo As New Microsoft.VisualBasic.Devices.ComputerInfo

            ' Byte counts are divided into megabytes with floating-point division and then
            ' rounded; 4294967296 free of 8589934592 bytes gives "4096/8192 (50% free)".
            Dim vMemory As String = Math.Round(vComputerInfo.AvailablePhysicalMemory / 1024 / 1024) & "/" & Math.Round(vComputerInfo.TotalPhysicalMemory / 1024 / 1024) & " (" & Math.Round((vComputerInfo.AvailablePhysicalMemory / vComputerInfo.TotalPhysicalMemory) * 100) & "% free)"

            Me.mSetLabel(Me.wLblSystemInfoPhysicalMemoryValue, vMemory)

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoPhysicalMemoryValue, "Failed")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub
    Private Sub mUpdateDiskspace()
        Try
            Me.mSetLabel(Me.wLblSystemInfoDiskspaceValue, "Loading..")

            ' The first three characters of the working directory are used as the drive root, so
            ' "C:\Apps" gives "C:\"; a path shorter than three characters throws and the label
            ' shows "Failed".
            Dim vDiskspace As String = _controllerDisk.mGetDiskspace(Environment.CurrentDirectory.Substring(0, 3))
            Me.mSetLabel(Me.wLblSystemInfoDiskspaceValue, vDiskspace)

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoDiskspaceValue, "Failed")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub
    Private Sub mUpdateUpdates()
        Try
            Me.mSetLabel(Me.wLblSystemInfoUpdatesValue, "Loading..")

            Dim vResult As ApiUpdate.SResult = _controllerApiUpdate.mGet()

            ' Hidden updates are left out of both counts; 10 updates with 2 hidden and 5 installed
            ' visible ones give "5/8 installed".
            Dim vInstalled As Integer = vResult.Updates.Where(Function(iQuery) iQuery.IsInstalled AndAlso Not iQuery.IsHidden).Count()
            Dim vTotal As Integer = vResult.Updates.Where(Function(iQuery) Not iQuery.IsHidden).Count()

            Dim vText As String = String.Format("{0}/{1} installed", vInstalled, vTotal)
            Me.mSetLabel(Me.wLblSystemInfoUpdatesValue, vText)

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoUpdatesValue, "Failed")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub
    Private Sub mUpdateFramework()
        Try
            ' display loading message...
            Me.mSetLabel(Me.wLblSystemInfoNetFrameworkValue, "Loading..")

            ' If the key is missing, OpenSubKey returns Nothing, GetSubKeyNames then throws, and
            ' the Catch block shows the failure text.
            Using vKey As Microsoft.Win32.RegistryKey = Microsoft.Win32. _
                Registry.LocalMachine.OpenSubKey( _
                    "SOFTWARE\Microsoft\NET Framework Setup\NDP")
                Dim vNetVersionList() As String = vKey.GetSubKeyNames()

                ' Only subkey names that start with "v" are kept, and they are joined with commas
                ' into a single label value.
                vNetVersionList = (From iVersion As String In vNetVersionList Where iVersion.StartsWith("v") Select iVersion).ToArray
                Dim vVersion As String = String.Join(",", vNetVersionList)
                Me.mSetLabel(Me.wLblSystemInfoNetFrameworkValue, vVersion)
            End Using

        Catch ex As Exception
            Me.mSetLabel(Me.wLblSystemInfoNetFrameworkValue, "Failed..")
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exclamation, ex)
        End Try
    End Sub

#End Region

End Class
End Namespace

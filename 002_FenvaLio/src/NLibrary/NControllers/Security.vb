' Lists the display names of security products registered with Windows Security Center by querying
' WMI. Each of the three public methods follows the same steps with a different product class:
' pick the namespace by OS name, select every instance of the class, and collect each instance's
' displayName in the order the query returns them. They share no state and can be called in any
' order. An empty list means the query returned no instances.
Imports BRIGHT_Framework_Lib_Translation
Imports Microsoft.Win32
Imports System.Management

Namespace NLibrary.NControllers
    Public Class Security
        Inherits Controller

#Region "Constructors"

        Public Sub New(ByVal iForm As Form)
            MyBase.New(iForm)
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        '''     Gets the name of all firewall products.
        ''' </summary>
        ''' <returns>All firewall products.</returns>
        Public Function mGetAllFirewall() As IList(Of String)
            Dim lAllFirewalls As IList(Of String) = New List(Of String)
            ' The namespace is root\SecurityCenter when the OS full name contains "XP" and
            ' root\SecurityCenter2 otherwise; IIf evaluates both branches and returns Object,
            ' hence the ToString before concatenation.
            Using lScope As New ManagementObjectSearcher("root\SecurityCenter" &
                                                       IIf(My.Computer.Info.OSFullName.Contains("XP"),
                                                           "",
                                                           "2").ToString(),
                                                       "SELECT * FROM FirewallProduct"),
                  lResults As ManagementObjectCollection = lScope.Get()
                For Each lResult As ManagementObject In lResults
                    ' The property is matched by its exact name, and its value is added as
                    ' returned.
                    Dim lProperty As PropertyData = (From q In lResult.Properties.Cast(Of PropertyData)()
                                                     Where q.Name = "displayName"
                                                     Select q).FirstOrDefault()
                    lAllFirewalls.Add(lProperty.Value)
                Next
            End Using
            Return lAllFirewalls
        End Function

        ''' <summary>
        '''     Gets the name of all antivirus products.
        ''' </summary>
        ''' <returns>All antivirus products.</returns>
        Public Function mGetAllAntivirus() As IList(Of String)
            Dim lAllAntivirus As IList(Of String) = New List(Of String)
            ' Same namespace choice as mGetAllFirewall; only the queried class differs.
            Using lScope As New ManagementObjectSearcher("root\SecurityCenter" &
                                                       IIf(My.Computer.Info.OSFullName.Contains("XP"),
                                                           "",
                                                           "2").ToString(),
                                                       "SELECT * FROM AntiVirusProduct"),
                  lResults As ManagementObjectCollection = lScope.Get()
                For Each lResult As ManagementObject In lResults
                    Dim lProperty As PropertyData = (From q In lResult.Properties.Cast(Of PropertyData)()
                                                     Where q.Name = "displayName"
                                                     Select q).FirstOrDefault()
                    lAllAntivirus.Add(lProperty.Value)
                Next
            End Using
            Return lAllAntivirus
        End Function

        ''' <summary>
        '''     Gets the name of all anti-spyware products.
        ''' </summary>
        ''' <returns>All anti-spyware products.</returns>
        Public Function mGetAllAntiSpyware() As IList(Of String)
            Dim lAllAntiSpyware As IList(Of String) = New List(Of String)
            ' Same namespace choice and collection steps as the two methods above, over the
            ' anti-spyware class.
            Using lScope As New ManagementObjectSearcher("root\SecurityCenter" &
                                                       IIf(My.Computer.Info.OSFullName.Contains("XP"),
                                                           "",
                                                           "2").ToString(),
                                                       "SELECT * FROM AntiSpywareProduct"),
                  lResults As ManagementObjectCollection = lScope.Get()
                For Each lResult As ManagementObject In lResults
                    Dim lProperty As PropertyData = (From q In lResult.Properties.Cast(Of PropertyData)()
                                                     Where q.Name = "displayName"
                                                     Select q).FirstOrDefault()
                    lAllAntiSpyware.Add(lProperty.Value)
                Next
            End Using
            Return lAllAntiSpyware
        End Function

#End Region

    End Class
End Namespace

' Makes registry keys exist, writes values into them and gives the Everyone group an inheritable
' Full Control allow rule on each key. mRegister handles one key under a hive named by the first
' path segment. mRegisterWin11 walks a list of settings under HKEY_LOCAL_MACHINE and returns one
' result per setting. Both open or create the key through mOpenOrCreateKey, write through one of
' the two mSetValues overloads, then read the key's access control and add the rule only when no
' matching one exists. Each opened key is disposed when its Using block ends, before the result is
' chosen.
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports BRIGHT_Framework_Lib_Translation
Imports FenvaLio.NLibrary.NEnums
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.AccessControl
Imports System.Security.Principal

Namespace NLibrary.NControllers
    Public Class Registry
        Inherits Controller

#Region "Constructor"

        Public Sub New(ByVal iForm As Form)
            MyBase.New(iForm)
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Ensures a registry key exists, optionally writes the database locking values into it,
        ''' and makes sure Everyone holds an inheritable Full Control allow rule on it. iArgument
        ''' starts with the full hive name: "HKEY_CURRENT_USER\Software\App" gives root
        ''' "HKEY_CURRENT_USER" and subkey "Software\App". Returns REGISTERED when anything was
        ''' written, EXISTSALREADY when nothing needed changing, Unavailable when the key is missing in
        ''' read-only mode, and Failed on any exception.
        ''' </summary>
        Public Function mRegister(ByVal iArgument As String,
                                  Optional ByVal iWriteValues As Boolean = False) As ERegisteryResult
            ' Starts as Failed, so an exception thrown anywhere in the Try leaves Failed as the
            ' returned value.
            Dim lResult As ERegisteryResult = ERegisteryResult.Failed
            Try
                ' For "HKEY_USERS\S\X" the parts are HKEY_USERS, S and X, and rejoining all but
                ' the first gives "S\X"; a bare hive name with no backslash gives an empty subkey,
                ' which opens the hive itself.
                Dim lRegistryParts As String() = iArgument.Split("\")
                Dim lRegistryRootStr As String = lRegistryParts(0)
                Dim lArgumentKey As String = String.Join("\", lRegistryParts.Skip(1).ToArray)
                ' Translating the world SID yields the account name Windows reports for Everyone
                ' on this system, which is the form the rule comparison below uses.
                Dim lSecurityId As New SecurityIdentifier(WellKnownSidType.WorldSid,
                                                          Nothing)
                Dim lEveryone As NTAccount = lSecurityId.Translate(GetType(NTAccount))
                Dim lRegistryRoot As RegistryKey = Nothing
                ' Select Case True runs the first case whose comparison holds; the comparison is
                ' case-sensitive, so "hkey_users" matches no hive, lRegistryRoot stays Nothing,
                ' the call on it throws, and the Catch returns Failed.
                Select Case True
                    Case Microsoft.Win32.Registry.ClassesRoot.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.ClassesRoot
                    Case Microsoft.Win32.Registry.CurrentConfig.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.CurrentConfig
                    Case Microsoft.Win32.Registry.CurrentUser.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.CurrentUser
                    Case Microsoft.Win32.Registry.DynData.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.DynData
                    Case Microsoft.Win32.Registry.LocalMachine.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.LocalMachine
                    Case Microsoft.Win32.Registry.PerformanceData.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.PerformanceData
                    Case Microsoft.Win32.Registry.Users.Name = lRegistryRootStr
                        lRegistryRoot = Microsoft.Win32.Registry.Users
                End Select

                Dim lIsChanged As Boolean = False
                ' Using disposes the key on every exit, including the early Return below.
                Using lRegistryKey As RegistryKey =
                        mOpenOrCreateKey(lRegistryRoot,
                                         lArgumentKey,
                                         iWriteValues)
                    ' Nothing only when the key is missing and iWriteValues is False, because
                    ' creation is attempted only in write mode.
                    If (lRegistryKey Is Nothing) Then Return ERegisteryResult.Unavailable
                    If (iWriteValues) Then
                        If (Me.mSetValues(lRegistryKey)) Then lIsChanged = True
                    End If
                    Dim lRegistrySecurity As RegistrySecurity =
                            lRegistryKey.GetAccessControl()
                    ' Passing True twice includes both explicit and inherited rules, so a matching
                    ' rule inherited from a parent key also counts and no second rule is added.
                    Dim lExistingRules =
                            lRegistrySecurity.
                                GetAccessRules(True,
                                               True,
                                               GetType(NTAccount)).
                                              Cast(Of RegistryAccessRule)().
                                              Where(Function(q)
                                                        ' All five properties must match; an Everyone Full
                                                        ' Control rule with other inheritance flags does not
                                                        ' count, and a new rule is added beside it.
                                                        Return q.IdentityReference.Value = lEveryone.ToString() AndAlso
                                                                q.RegistryRights = RegistryRights.FullControl AndAlso
                                                                q.InheritanceFlags =
                                                                    (InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit) AndAlso
                                                                q.PropagationFlags = PropagationFlags.None AndAlso
                                                                q.AccessControlType = AccessControlType.Allow
                                                    End Function)
                    Dim lRule As RegistryAccessRule = lExistingRules.FirstOrDefault()
                    If (lRule Is Nothing) Then
                        lRule =
                            New RegistryAccessRule(lEveryone.ToString(),
                                                   RegistryRights.FullControl,
                                                   InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                                                   PropagationFlags.None,
                                                   AccessControlType.Allow)
                        ' AddAccessRule changes only the in-memory security object; nothing
                        ' reaches the registry until SetAccessControl writes it back to the key.
                        lRegistrySecurity.AddAccessRule(lRule)
                        lRegistryKey.SetAccessControl(lRegistrySecurity)
                        lIsChanged = True
                    End If
                End Using
                ' Reached only without an exception; REGISTERED if either the values or the access
                ' rule changed.
                lResult = If(lIsChanged, ERegisteryResult.REGISTERED, ERegisteryResult.EXISTSALREADY)
            Catch ex As Exception
                Log.mWrite(EState.Exception,
                           ex)
            End Try
            Return lResult
        End Function

        ''' <summary>
        ''' Writes each setting's pName and pValue as a string value, then applies the same Everyone
        ''' rule check as mRegister. Results are appended in the settings' order, so entry i belongs
        ''' to setting i. Processing stops at the first Unavailable key or exception, so later
        ''' settings get no entry: three settings where the second throws give two entries, the
        ''' first result and Failed.
        ''' </summary>
        Public Function mRegisterWin11(ByVal iRegistrySettings As List(Of NModels.RegistrySetting)) As List(Of NEnums.ERegisteryResult)
            Dim lResults As New List(Of ERegisteryResult)
            Try
                For Each lRegistrySetting In iRegistrySettings
                    ' The first segment of pKey is dropped whatever hive it names, because the
                    ' root is always HKEY_LOCAL_MACHINE.
                    Dim lRegistryParts As String() = lRegistrySetting.pKey.Split("\")
                    Dim lArgumentKey As String = String.Join("\", lRegistryParts.Skip(1).ToArray)
                    Dim lSecurityId As New SecurityIdentifier(WellKnownSidType.WorldSid,
                                                              Nothing)
                    Dim lEveryone As NTAccount = lSecurityId.Translate(GetType(NTAccount))
                    Dim lRegistryRoot As RegistryKey = Nothing
                    ' need to installed via installer with adminstrator rights therefore local machine
                    lRegistryRoot = Microsoft.Win32.Registry.LocalMachine

                    Dim lIsChanged As Boolean = False
                    Using lRegistryKey As RegistryKey =
                            mOpenOrCreateKey(lRegistryRoot,
                                             lArgumentKey,
                                             True)
                        ' Returning here ends the whole loop, not just this setting.
                        If (lRegistryKey Is Nothing) Then
                            lResults.Add(ERegisteryResult.Unavailable)
                            Return lResults
                        End If
                        ' The stored value is compared with pValue and rewritten only when it
                        ' differs.
                        If (Me.mSetValues(lRegistryKey,
                                          lRegistrySetting.pName,
                                          lRegistrySetting.pValue)) Then lIsChanged = True
                        Dim lRegistrySecurity As RegistrySecurity =
                                lRegistryKey.GetAccessControl()
                        Dim lExistingRules =
                                lRegistrySecurity.
                                GetAccessRules(True,
                                               True,
                                               GetType(NTAccount)).
                                                Cast(Of RegistryAccessRule)().
                                                Where(Function(q)
                                                          Return q.IdentityReference.Value = lEveryone.ToString() AndAlso
                                                                  q.RegistryRights = RegistryRights.FullControl AndAlso
                                                                  q.InheritanceFlags =
                                                                      (InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit) AndAlso
                                                                  q.PropagationFlags = PropagationFlags.None AndAlso
                                                                  q.AccessControlType = AccessControlType.Allow
                                                        End Function)
                        Dim lRule As RegistryAccessRule = lExistingRules.FirstOrDefault()
                        If (lRule Is Nothing) Then
                            lRule =
                                New RegistryAccessRule(lEveryone.ToString(),
                                                       RegistryRights.FullControl,
                                                       InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                                                       PropagationFlags.None,
                                                       AccessControlType.Allow)
                            lRegistrySecurity.AddAccessRule(lRule)
                            lRegistryKey.SetAccessControl(lRegistrySecurity)
                            lIsChanged = True
                        End If
                    End Using
                    lResults.Add(If(lIsChanged, ERegisteryResult.REGISTERED, ERegisteryResult.EXISTSALREADY))
                Next
            Catch ex As System.Security.SecurityException
                Log.mWrite(EState.Error,
                       ex)
                lResults.Add(ERegisteryResult.Unavailable)
            Catch ex As Exception
                Log.mWrite(EState.Exception,
                       ex)
                lResults.Add(ERegisteryResult.Failed)
            End Try
            Return lResults
        End Function

        ''' <summary>
        ''' Opens the subkey with ReadWriteSubTree so both values and access control can be changed
        ''' through it. It creates the subkey only when it is missing and iWriteValues is True;
        ''' CreateSubKey also creates any missing intermediate keys, so "A\B\C" with only A present
        ''' creates B and C. Otherwise a missing key returns Nothing. The caller disposes the
        ''' returned key.
        ''' </summary>
        Private Function mOpenOrCreateKey(ByVal iRegistryRoot As RegistryKey,
                                          ByVal iArgumentKey As String,
                                          ByVal iWriteValues As Boolean) As RegistryKey
            Dim lRegistryKey As RegistryKey = Nothing
            lRegistryKey = iRegistryRoot.OpenSubKey(iArgumentKey,
                                                    RegistryKeyPermissionCheck.ReadWriteSubTree)
            If (lRegistryKey Is Nothing AndAlso
                iWriteValues) Then
                lRegistryKey = iRegistryRoot.CreateSubKey(iArgumentKey,
                                                          RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If
            Return lRegistryKey
        End Function

        ''' <summary>
        ''' Writes LockDelay as 1, LockRetry as 1 and MaxLocksPerFile as 100000, all as DWORDs. Each
        ''' value is written only when the stored value differs, so a second call on the same key
        ''' returns False.
        ''' </summary>
        Private Function mSetValues(ByVal iRegistryKey As RegistryKey) As Boolean
            Dim lIsChanged As Boolean = False

            ' GetValue returns Nothing for a missing value, which does not equal 1, so a missing
            ' value gets written.
            If (iRegistryKey.GetValue("LockDelay") <> 1) Then
                iRegistryKey.SetValue("LockDelay",
                                      1,
                                      RegistryValueKind.DWord)
                lIsChanged = True
            End If
            If (iRegistryKey.GetValue("LockRetry") <> 1) Then
                iRegistryKey.SetValue("LockRetry",
                                      1,
                                      RegistryValueKind.DWord)
                lIsChanged = True
            End If
            If (iRegistryKey.GetValue("MaxLocksPerFile") <> 100000) Then
                iRegistryKey.SetValue("MaxLocksPerFile",
                                      100000,
                                      RegistryValueKind.DWord)
                lIsChanged = True
            End If

            Return lIsChanged
        End Function

        ''' <summary>
        ''' String counterpart used by mRegisterWin11: writes iValue as a string value only when the
        ''' stored value differs, and returns whether it wrote.
        ''' </summary>
        Private Function mSetValues(ByVal iRegistryKey As RegistryKey, ByVal iName As String, ByVal iValue As String) As Boolean
            Dim lIsChanged As Boolean = False

            If (iRegistryKey.GetValue(iName) <> iValue) Then
                iRegistryKey.SetValue(iName,
                                      iValue,
                                      RegistryValueKind.String)
                lIsChanged = True
            End If

            Return lIsChanged
        End Function
#End Region

    End Class
End Namespace

Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports BRIGHT_Framework_Lib_Log

Namespace NLibrary.NControllers
    ''' <summary>
    ''' Helpers for file work: downloads through the support service with progress events, 7-Zip
    ''' extraction and compression run as an external process, MD5 hashes and file versions.
    ''' </summary>
    Public Class File
        Inherits Controller

        ''' <summary>
        ''' Raised from hDownloadFileCallback during mDownload; the percentage is -1 when the state
        ''' gives none, as for FAILED, NOT_FOUND or an unknown state.
        ''' </summary>
        Public Event StateChange(iPercentage As Integer, iMessage As String)

        Public Sub New(iForm As Form)
            MyBase.New(iForm)
        End Sub

        Private Sub hDownloadFileCallback(iState As BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState, iOffset As Integer, iSize As Integer)
            Dim fMessage = "Unknown"
            Dim fPercentage As Decimal = -1

            Select Case iState
                Case BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.CHECKING
                    fMessage = "Checking.."
                    fPercentage = 0
                Case BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.FAILED
                    fMessage = "Failed.."
                Case BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.NOT_FOUND
                    fMessage = "Not found.."
                Case BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.SKIPPED
                    fMessage = "File is already up-to-date.."
                    fPercentage = 100
                Case BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.SUCCESS
                    fMessage = "File is updated.."
                    fPercentage = 100
                Case BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.UPDATING
                    fMessage = "File is updating.."
                    ' VB's / gives a Double, so no integer truncation happens: offset 1,048,576 of
                    ' size 4,194,304 gives 25.
                    fPercentage = iOffset / iSize * 100
            End Select

            ' Convert.ToInt32 rounds a Decimal half to even, so 12.5 percent is reported as 12.
            RaiseEvent StateChange(Convert.ToInt32(fPercentage), fMessage)
        End Sub

        Public Sub mDownload(iPathOnline As String, iPathLocal As String)
            ' Under a debugger, the services library's SOAP traffic is logged to a Soap folder
            ' beneath the path that mGetExecutable returns.
            If Debugger.IsAttached Then
                Dim fFolder As New Folder(pForm)

                BRIGHT_Framework_Lib_Services.NServices.Settings.pSoapLogEnabled = True
                BRIGHT_Framework_Lib_Services.NServices.Settings.pSoapLogFolder = System.IO.Path.Combine(fFolder.mGetExecutable(), "Soap")
            End If

            ' The target's parent folder is created if absent, along with any missing ancestors,
            ' before the download starts.
            Dim fFolderParent = System.IO.Path.GetDirectoryName(iPathLocal)
            If Not System.IO.Directory.Exists(fFolderParent) Then
                System.IO.Directory.CreateDirectory(fFolderParent)
            End If

            Dim fSupport As New Support(pForm)
            Dim fState = fSupport.mGetService().mDownloadFile(iPathLocal, iPathOnline, 5 * 1024 * 1024, AddressOf hDownloadFileCallback)
            ' Only SKIPPED and SUCCESS count as done; any other final state is turned into an
            ' exception, so callers never get a failed state returned.
            If {BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.SKIPPED, BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums.EDownloadState.SUCCESS}.Contains(fState) = False Then
                Throw New Exception($"Invalid download state '{fState.ToString()}'.")
            End If
        End Sub

        Public Sub mDecompress(iSource As String, iDestination As String, Optional iPassword As String = Nothing)
            Dim fTool As New Tool(pForm)
            ' 7za x extracts with full paths, -aoa overwrites existing files without asking, and
            ' -o takes the folder with no space. With password pw the arguments read: x -aoa
            ' "-ppw" "C:\a.7z" -o"C:\out".
            Dim fStartInfo As New ProcessStartInfo(
                            ) With {
                                .CreateNoWindow = True, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
                                .FileName = fTool.mGetPath(NLibrary.NEnums.ETool.DESKTOP_7ZA),
                                .Arguments = $"x -aoa {If(iPassword IsNot Nothing, mQuoteArgument($"-p{iPassword}"), "")} ""{iSource}"" -o""{iDestination}"""
                            }
            Dim fProcess = Diagnostics.Process.Start(fStartInfo)
            mWaitFor7Zip(fProcess)
        End Sub

        Public Sub mCompress(iSource As String, iDestination As String, Optional iPassword As String = Nothing)
            Dim fTool As New Tool(pForm)
            ' 7za a adds iSource to the archive iDestination, which comes first, in 7z format at
            ' level 4; a given password is quoted the same way as in mDecompress.
            Dim fStartInfo As New ProcessStartInfo(
                            ) With {
                                .CreateNoWindow = True, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
                                .FileName = fTool.mGetPath(NLibrary.NEnums.ETool.DESKTOP_7ZA),
                                .Arguments = $"a -mx4 -t7z {If(iPassword IsNot Nothing, mQuoteArgument($"-p{iPassword}"), "")} ""{iDestination}"" ""{iSource}"""
                            }
            Dim fProcess = Diagnostics.Process.Start(fStartInfo)
            mWaitFor7Zip(fProcess)
        End Sub

        ''' <summary>
        ''' Waits for 7-Zip. Both streams are read to their end, so that a full pipe never blocks it; a failure (exit
        ''' code not 0, e.g. a wrong password or a damaged archive) is thrown with 7-Zip's error text.
        ''' </summary>
        Private Shared Sub mWaitFor7Zip(iProcess As Diagnostics.Process)
            ' Standard error is drained asynchronously while standard output is read on this
            ' thread, so both pipes empty at once; fError.Result waits for that text if it is
            ' still being read.
            Dim fError = iProcess.StandardError.ReadToEndAsync()
            iProcess.StandardOutput.ReadToEnd()
            iProcess.WaitForExit()
            If iProcess.ExitCode <> 0 Then Throw New Exception($"7-Zip failed with exit code {iProcess.ExitCode}: {fError.Result}")
        End Sub

        ''' <summary>
        ''' Quotes one argument by Windows command-line rules: each run of backslashes before a
        ''' quote is doubled and the quote escaped, and trailing backslashes are doubled so they
        ''' can't escape the closing quote. Example: -pa"b\ becomes "-pa\"b\\".
        ''' </summary>
        Private Shared Function mQuoteArgument(iValue As String) As String
            Dim fEscaped = Regex.Replace(iValue, "(\\*)""", "$1$1\""")
            fEscaped = Regex.Replace(fEscaped, "(\\+)$", "$1$1")
            Return """" & fEscaped & """"
        End Function

        Public Function mGetMd5(iPath As String) As String
            Dim fResult As String = Nothing

            Try
                ' A missing file gives Nothing without logging; any read or hash error is logged
                ' and also gives Nothing.
                If Not System.IO.File.Exists(iPath) Then
                    Exit Try
                End If

                ' FileShare.ReadWrite lets the file be hashed while another process holds it open
                ' for writing.
                Using fStream As Stream = New FileStream(iPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    fResult = mGetMd5(fStream)
                End Using
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try

            Return fResult
        End Function

        Public Function mGetMd5(iStream As Stream) As String
            Dim fResult As String = Nothing

            Try
                Dim fProvider As New System.Security.Cryptography.MD5CryptoServiceProvider
                ' Hashes from the stream's current position to its end without rewinding, and
                ' returns 32 uppercase hex characters, two per byte.
                fProvider.ComputeHash(iStream)
                Dim fHash() As Byte = fProvider.Hash
                Dim fStringBuilder As New StringBuilder
                For Each fByte As Byte In fHash
                    fStringBuilder.Append(String.Format("{0:X2}", fByte))
                Next
                fResult = fStringBuilder.ToString
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try

            Return fResult
        End Function

        Public Function mGetVersion(iPath As String) As String
            Dim fResult As String = Nothing

            Try
                Dim fFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(iPath)
                fResult = New System.Version(fFileVersionInfo.FileMajorPart, fFileVersionInfo.FileMinorPart, fFileVersionInfo.FileBuildPart, fFileVersionInfo.FilePrivatePart).ToString()
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try

            Return fResult
        End Function

    End Class

End Namespace

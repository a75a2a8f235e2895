' Probes what the running process may do: whether the user is in the Administrators role, whether
' UAC is treated as off, and whether the install folder and the local machine registry hive accept
' writes. Each probe answers with a Boolean. The write probes leave their test file or value in
' place.
Imports System
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32

Public Class AdminCheck

    'private declarations  
    Private Enum TOKEN_INFO_CLASS
        ''' <summary>
        ''' Numbering starts at 1 to match the Windows token information classes, and later members
        ''' count up from there.
        ''' </summary>
        TokenUser = 1
        TokenGroups
        TokenPrivileges
        TokenOwner
        TokenPrimaryGroup
        TokenDefaultDacl
        TokenSource
        TokenType
        TokenImpersonationLevel
        TokenStatistics
        TokenRestrictedSids
        TokenSessionId
        TokenGroupsAndPrivileges
        TokenSessionReference
        TokenSandBoxInert
        TokenAuditPolicy
        TokenOrigin
        TokenElevationType
        TokenLinkedToken
        TokenElevation
        TokenHasRestrictions
        TokenAccessInformation
        TokenVirtualizationAllowed
        TokenVirtualizationEnabled
        TokenIntegrityLevel
        TokenUIAccess
        TokenMandatoryPolicy
        TokenLogonSid
        MaxTokenInfoClass
    End Enum

    <DllImport("kernel32.dll")> _
    Private Shared Function GetCurrentProcess() As IntPtr
    End Function

    <DllImport("advapi32.dll", SetLastError:=True)> _
    Private Shared Function OpenProcessToken(ProcessHandle As IntPtr, _
        DesiredAccess As UInt32, ByRef TokenHandle As IntPtr) As Boolean
    End Function

    <DllImport("advapi32.dll", SetLastError:=True)> _
    Private Shared Function GetTokenInformation(TokenHandle As IntPtr, _
        TokenInformationClass As TOKEN_INFO_CLASS, TokenInformation As IntPtr, _
        TokenInformationLength As Integer, ByRef ReturnLength As UInt32) As Boolean
    End Function

    Const TOKEN_QUERY As UInt32 = &H8  
    Const INT_SIZE As Int32 = 4

    'public method  
    ''' <summary>  
    ''' This function can be used to check if the current process is running  
    ''' in an elevated admin mode.  
    ''' </summary>  
    Public Shared Function IsRunningAsAdmin() As Boolean
        ' Goes by the current principal's membership in the built-in Administrators role.
        Return My.User.IsInRole(BuiltInRole.Administrator)
    End Function
    ''' <summary>
    ''' True means UAC is taken as not restricting, and version 6.2 short-circuits to True. If
    ''' opening the policy key raises error 5, the answer comes from the version: 3.x, 4.x and
    ''' 5.0–5.2 give True, 6.0 and 6.1 give False, and 6.2 gives True. Otherwise EnableLUA decides:
    ''' 0 or 2 gives True and 1 gives False. Any other value ends without a Return, so the default
    ''' False comes back.
    ''' </summary>
    Public Shared Function Accesso_UAC() As Boolean
        ' Errors do not stop the method, so Err.Number is checked afterward to detect a failed key
        ' open.
        On Error Resume Next
        If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor = 2 Then

            Return True

        End If
        Dim RegUAC As String = "Software\Microsoft\Windows\CurrentVersion\Policies\System"

        Dim reg As RegistryKey

        reg = Registry.LocalMachine.OpenSubKey(RegUAC)

        If Err.Number = 5 Then

            Select Case Environment.OSVersion.Version.Major

                Case 3

                    Return True

                Case 4

                    Return True

                Case 5

                    Select Case Environment.OSVersion.Version.Minor

                        Case 0

                            Return True

                        Case 1

                            Return True

                        Case 2

                            Return True

                    End Select

                Case 6

                    Select Case Environment.OSVersion.Version.Minor

                        Case 0

                            Return False

                        Case 1

                            Return False

                        Case 2

                            Return True

                    End Select

            End Select

        End If

        ' A missing EnableLUA value reads as 0, so it is treated as UAC off.
        Dim valore As Decimal = CDec(reg.GetValue("EnableLUA", 0))
        reg.Close()

        Select Case valore

            Case 0

                Return True

            Case 1

                Return False

            Case 2

                Return True

        End Select

        reg.Close()

    End Function
    Public Shared Function isWin8() As Boolean
        On Error Resume Next
        If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor = 2 Then

            Return True

        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' True if Test.txt can be written next to the executable. Only UnauthorizedAccessException
    ''' maps to False, and other IO errors reach the caller.
    ''' </summary>
    Public Shared Function Accesso_FolderInstallazione() As Boolean
        Try
            System.IO.File.WriteAllText(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Test.txt"), "Test")

            Return True
        Catch ex As UnauthorizedAccessException

            Return False

        End Try

    End Function
    ''' <summary>
    ''' Writes a test value under a fixed HKLM key. Any error raised by the write gives False, and
    ''' success gives True.
    ''' </summary>
    Public Shared Function Accesso_Registry() As Boolean
        On Error Resume Next
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\RalvaLin\RalvaLin", "Test", "Test")

        If Err.Number <> 0 Then

            Return False

        Else

            Return True

        End If

    End Function
End Class

Imports System.Runtime.InteropServices

Namespace CommonLib

    ''' <summary>
    ''' Windows sign-in declarations used by ImpersonationHelper.
    ''' </summary>
    Public Class WINAPI

        ''' <summary>
        ''' With logon type 9, the token uses the given credentials only for outbound network
        ''' access, and local access keeps the caller's identity.
        ''' </summary>
        Public Const LOGON32_LOGON_NEW_CREDENTIALS As Integer = 9
        Public Const LOGON32_PROVIDER_DEFAULT As Integer = 0

        ''' <summary>
        ''' SetLastError lets ImpersonationHelper read the failure code through
        ''' Marshal.GetLastWin32Error, and Unicode passes the strings as UTF-16.
        ''' </summary>
        <DllImport("advapi32.dll", SetLastError:=True, CharSet:=CharSet.Unicode)>
        Public Shared Function LogonUser(ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' ImpersonationHelper.Dispose calls this to release the token that LogonUser returned.
        ''' </summary>
        <DllImport("kernel32.dll", SetLastError:=True)>
        Public Shared Function CloseHandle(ByVal handle As IntPtr) As Boolean
        End Function

    End Class

End Namespace

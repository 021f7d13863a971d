' Stand-in for Windows sign-in (LogonUser and CloseHandle of CommonLib.WINAPI), compiled instead of
' src/CommonLib/WINAPI.vb when the program is not built on Windows. It checks no password: any
' non-empty user name signs in and gets the process's own token, which Mono impersonates without
' harm; an empty user name is refused with Windows' logon failure (the error that ImpersonationHelper
' would raise from it). There is no real handle to close.
Imports System.Security.Principal

Namespace CommonLib

    Public Class WINAPI

        Public Const LOGON32_LOGON_NEW_CREDENTIALS As Integer = 9
        Public Const LOGON32_PROVIDER_DEFAULT As Integer = 0

        ' ERROR_LOGON_FAILURE, as Windows reports a refused sign-in.
        Private Const ERROR_LOGON_FAILURE As Integer = 1326

        Public Shared Function LogonUser(ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Boolean
            If String.IsNullOrEmpty(lpszUsername) Then Throw New ComponentModel.Win32Exception(ERROR_LOGON_FAILURE)
            phToken = WindowsIdentity.GetCurrent().Token
            Return True
        End Function

        Public Shared Function CloseHandle(ByVal handle As IntPtr) As Boolean
            Return True
        End Function

    End Class

End Namespace

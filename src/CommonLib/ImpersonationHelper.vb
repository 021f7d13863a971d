Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security.Principal

Namespace CommonLib

    ''' <summary>
    ''' Signs in with the given account and impersonates it until Dispose. A refused sign-in throws
    ''' Win32Exception, which the callers report as failed administrator credentials.
    ''' </summary>
    Public Class ImpersonationHelper
        Implements IDisposable

        Private token As IntPtr = IntPtr.Zero
        Private context As WindowsImpersonationContext

        Public Sub New(ByVal userName As String, ByVal domain As String, ByVal password As String)
            If Not WINAPI.LogonUser(userName, domain, password, WINAPI.LOGON32_LOGON_NEW_CREDENTIALS, WINAPI.LOGON32_PROVIDER_DEFAULT, token) Then
                Throw New Win32Exception(Marshal.GetLastWin32Error())
            End If
            context = WindowsIdentity.Impersonate(token)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If context IsNot Nothing Then
                context.Undo()
                context = Nothing
            End If
            If token <> IntPtr.Zero Then
                WINAPI.CloseHandle(token)
                token = IntPtr.Zero
            End If
        End Sub

    End Class

End Namespace

' Stand-in for the framework's installutil.exe, the host that runs an assembly's installers (the
' setup's custom action). Mono's installutil passes no /Name=value parameters to the installers, so
' this one does what the framework's does for an install:
'
'   mono installutil.exe [/Name=value ...] assembly.exe
'
' The parameters, with "assemblypath", go into the installers' InstallContext; each public type
' marked RunInstaller(True) is created, installed and committed.
Imports System.Collections
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.IO
Imports System.Reflection

Module Program

    Function Main(args As String()) As Integer
        Dim assemblyPath As String = Path.GetFullPath(args.Last(Function(a) Not a.StartsWith("/") AndAlso Not a.StartsWith("-")))
        Dim context As New InstallContext()
        For Each parameter As String In args.Where(Function(a) a.Contains("="))
            Dim pair() As String = parameter.TrimStart("/"c, "-"c).Split({"="c}, 2)
            context.Parameters(pair(0)) = pair(1)
        Next
        context.Parameters("assemblypath") = assemblyPath
        For Each type As Type In Assembly.LoadFrom(assemblyPath).GetTypes()
            Dim marked As RunInstallerAttribute = type.GetCustomAttributes(GetType(RunInstallerAttribute), False).Cast(Of RunInstallerAttribute).FirstOrDefault()
            If GetType(Installer).IsAssignableFrom(type) AndAlso marked IsNot Nothing AndAlso marked.RunInstaller Then
                Dim installer As Installer = CType(Activator.CreateInstance(type), Installer)
                installer.Context = context
                Dim state As New Hashtable
                installer.Install(state)
                installer.Commit(state)
                Console.WriteLine("Installed " & type.FullName & " of " & assemblyPath)
            End If
        Next
        Return 0
    End Function

End Module

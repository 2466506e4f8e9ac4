' Stands in for the Visual Studio shell, which is not on this machine: it creates the package,
' initializes it as the shell does once the package is sited, and chooses the package's menu
' command, which shows the about box. The program ends when the about box is closed.
Imports System.ComponentModel.Design
Imports System.Reflection
Imports VSGridMapF45

Module ShellHost
    <STAThread>
    Sub Main()
        Dim oPackage As New MyPackage
        ' The shell runs the protected Initialize from IVsPackage.SetSite. The real SetSite needs
        ' WPF, which Mono lacks, so Initialize is called here through reflection.
        GetType(MyPackage).GetMethod("Initialize", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oPackage, Nothing)
        Dim oCommands As IMenuCommandService = CType(CType(oPackage, IServiceProvider).GetService(GetType(IMenuCommandService)), IMenuCommandService)
        oCommands.FindCommand(New CommandID(MyCommand1.CommandSet, MyCommand1.CommandId)).Invoke()
    End Sub
End Module

Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.VisualStudio.Shell
Imports Microsoft.VisualStudio.Shell.Interop

'''<summary>
'''This is the class that implements the package exposed by this assembly.
'''</summary>
''' 
''' <remarks>
''' <para>
''' The minimum requirement for a class to be considered a valid package for Visual Studio
''' is to implement the IVsPackage interface and register itself with the shell.
''' This package uses the helper classes defined inside the Managed Package Framework (MPF)
''' to do it: it derives from the Package class that provides the implementation of the 
''' IVsPackage interface and uses the registration attributes defined in the framework to 
''' register itself and its components with the shell.
''' </para>
''' </remarks>
<PackageRegistration(UseManagedResourcesOnly:=True)>
<InstalledProductRegistration("#110", "#112", "1.0", IconResourceID:=400)>
<ProvideMenuResource("Menus.ctmenu", 1)>
<Guid(MyPackage.PackageGuidString)>
Public NotInheritable Class MyPackage
    Inherits Package

    ''' <summary>
    ''' Default constructor of the package.
    ''' Inside this method you can place any initialization code that does not require
    ''' any Visual Studio service because at this point the package object is created but
    ''' not sited yet inside Visual Studio environment. The place to do all the other
    ''' initialization is the Initialize method.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Initialization of the package; this method is called right after the package is sited, so this is the place
    ''' where you can put all the initialization code that rely on services provided by VisualStudio.
    ''' </summary>
    Protected Overrides Sub Initialize()
        ' Base initialization runs first so the package is sited and GetService works inside the
        ' MyCommand1 constructor.
        MyBase.Initialize()
        ' Must follow MyBase.Initialize, because the command looks up IMenuCommandService through
        ' this package.
        MyCommand1.Initialize(Me)
    End Sub
#Region "Package Members"

    ''' <summary>
    ''' The Guid attribute on this class reads this constant, so the two always match. Changing the
    ''' value makes Visual Studio treat this as a different package.
    ''' </summary>
    Public Const PackageGuidString As String = "34cf298a-57d8-4665-afa1-76e7cf45b9b7"

#End Region

End Class

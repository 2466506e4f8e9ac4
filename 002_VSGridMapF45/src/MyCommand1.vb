Imports System
Imports System.ComponentModel.Design
Imports System.Globalization
Imports System.Linq
Imports System.Windows.Forms
Imports Microsoft.VisualStudio.Shell
Imports Microsoft.VisualStudio.Shell.Interop

''' <summary>
''' Command handler
''' </summary>
Public NotInheritable Class MyCommand1
    ''' <summary>
    ''' Command ID.
    ''' </summary>
    Public Const CommandId As Integer = 256
    ''' <summary>
    ''' Command menu group (command set GUID).
    ''' </summary>
    Public Shared ReadOnly CommandSet As New Guid("76a54864-ad45-4de5-a2da-bef96b97580a")
    ''' <summary>
    ''' VS Package that provides this command, not null.
    ''' </summary>
    Private ReadOnly package As Package
    ''' <summary>
    ''' Initializes a new instance of the <see cref="MyCommand1"/> class.
    ''' Adds our command handlers for menu (commands must exist in the command table file)
    ''' </summary>
    ''' <param name="package">Owner package, not null.</param>
    Private Sub New(package As Package)
        ' Checked first because ServiceProvider returns this package. A null package would
        ' otherwise fail later, during the command service lookup.
        If package Is Nothing Then
            Throw New ArgumentNullException("package")
        End If
        Me.package = package

        ' If the service is unavailable, the command is simply not registered and no error is
        ' raised.
        Dim commandService As OleMenuCommandService = CType(ServiceProvider.GetService(GetType(IMenuCommandService)), OleMenuCommandService)
        If commandService IsNot Nothing Then
            ' This GUID and ID pair is what links the menu item to MenuItemCallback.
            Dim menuCommandID As New CommandID(CommandSet, CommandId)
            Dim menuItem As New MenuCommand(AddressOf MenuItemCallback, menuCommandID)
            commandService.AddCommand(menuItem)
        End If
    End Sub
    ''' <summary>
    ''' Gets the instance of the command.
    ''' </summary>
    Public Shared Property Instance As MyCommand1
    ''' <summary>
    ''' Gets the service provider from the owner package.
    ''' </summary>
    Private ReadOnly Property ServiceProvider As IServiceProvider
        Get
            Return Me.package
        End Get
    End Property
    ''' <summary>
    ''' Initializes the singleton instance of the command.
    ''' </summary>
    ''' <param name="package">Owner package, not null.</param>
    Public Shared Sub Initialize(package As Package)
        ' Each call replaces Instance and registers the command again. MyPackage.Initialize calls
        ' it once.
        Instance = New MyCommand1(package)
    End Sub

    ''' <summary>
    ''' This function is the callback used to execute a command when the a menu item is clicked.
    ''' See the constructor to see how the menu item is associated with this function using
    ''' OleMenuCommandService service and MenuCommand class.
    ''' </summary>
    ''' <param name="sender">Event sender.</param>
    ''' <param name="e">Event args.</param>
    Private Sub MenuItemCallback(sender As Object, e As EventArgs)
        ' ShowDialog is modal, so the callback returns only after the about box is closed.
        Dim oFrm As New AboutBox

        oFrm.ShowDialog()
        oFrm = Nothing

    End Sub

End Class

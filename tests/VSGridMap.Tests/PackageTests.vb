Imports System.ComponentModel.Design
Imports System.Reflection
Imports VSGridMapF45

Public Class PackageTests

    ''' <summary>
    ''' The ?. operator turns a missing menu command service into Nothing, so this helper yields
    ''' Nothing instead of throwing when the package has not registered anything yet.
    ''' </summary>
    Private Shared Function MenuCommand(p As MyPackage) As MenuCommand
        Dim service As IMenuCommandService = CType(p, IServiceProvider).GetService(GetType(IMenuCommandService))
        Return service?.FindCommand(New CommandID(MyCommand1.CommandSet, MyCommand1.CommandId))
    End Function

    ''' <summary>
    ''' What the shell does once the package is sited; Initialize is protected.
    ''' </summary>
    Private Shared Sub Initialize(p As MyPackage)
        ' Initialize is protected, so reflection with NonPublic binding flags is the only way to
        ' reach it from here.
        GetType(MyPackage).GetMethod("Initialize", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(p, Nothing)
    End Sub

    <Fact>
    Public Sub MenuCommandOpensTheAboutBox()
        Dim p As New MyPackage
        Initialize(p)
        ' The package's command opens the about box from the VSGridMapF35 namespace modally;
        ' ClickThrough closes it, and exactly one such window must be recorded.
        Dim closed As List(Of Form) = ClickThrough("Close", Sub() MenuCommand(p).Invoke())
        Assert.IsType(Of VSGridMapF35.AboutBox)(Assert.Single(closed))
    End Sub

    <Fact>
    Public Sub CommandIsNotRegisteredBeforeInitialize()
        Dim p As New MyPackage
        Assert.Null(MenuCommand(p))
    End Sub

    <Fact>
    Public Sub F45ControlUsesThisPartsDesignerAndCells()
        Dim g As New SylazoGridMap
        ' The control's DesignerAttribute must name the designer type of the same namespace by its
        ' full assembly-qualified name.
        Assert.Contains(GetType(SylazoGridMapDesigner).AssemblyQualifiedName,
            ComponentModel.TypeDescriptor.GetAttributes(g).OfType(Of ComponentModel.DesignerAttribute).Select(Function(a) a.DesignerTypeName))
        Using Host(g)
            ' SetCell's result is held as Object, so it is checked for its type and CellBackColor
            ' is then set late-bound.
            Dim c As Object = g.SetCell("a", 1, 1)
            Assert.IsType(Of ClsSylazoCell)(c)
            c.CellBackColor = Color.Red
            ' Cells count from 1, so cell 1,1 starts at pixel 0,0 and its colour must appear at
            ' 15,15.
            AssertColor(Color.Red, Snap(g).GetPixel(15, 15))
        End Using
    End Sub

End Class

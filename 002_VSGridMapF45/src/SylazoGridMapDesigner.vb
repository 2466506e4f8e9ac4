' Gives a control three design-time commands: one opens an about dialog and two open web pages in
' the default browser. The designer's verb list holds these commands, is built on first read and
' is then reused.
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Public Class SylazoGridMapDesigner
    Inherits ControlDesigner

    Private mVerbs As DesignerVerbCollection

    Private Sub ShowAboutBox(ByVal sender As Object, ByVal e As EventArgs)
        Dim AboutForm As New AboutBox
        ' ShowDialog is modal, so the design surface waits until the dialog is closed.
        AboutForm.ShowDialog()
        AboutForm = Nothing
    End Sub

    Private Sub GoToHelp(ByVal sender As Object, ByVal e As EventArgs)
        ' Process.Start passes the address to the shell, which opens it in the default browser.
        System.Diagnostics.Process.Start("http://www.gridmap-vendor.example/vs-gridmap-help/")
    End Sub

    Private Sub GoToWebSite(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start("http://www.gridmap-vendor.example/vs-gridmap-english.asp")
    End Sub

    Public Overloads Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            ' The list is built only on the first read, so repeated reads return the same three
            ' verbs and never add duplicates.
            If mVerbs Is Nothing Then
                mVerbs = New DesignerVerbCollection
                If Not mVerbs Is Nothing Then
                    mVerbs.Add(New DesignerVerb("About", New EventHandler(AddressOf ShowAboutBox)))
                    mVerbs.Add(New DesignerVerb("Learn More Online", New EventHandler(AddressOf GoToHelp)))
                    mVerbs.Add(New DesignerVerb("Web Site", New EventHandler(AddressOf GoToWebSite)))
                End If
            End If
            Return (mVerbs)
        End Get
    End Property


End Class

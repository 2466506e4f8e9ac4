Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Public Class SylazoGridMapDesigner
    Inherits ControlDesigner

    ' Collection that stores the GridMap verb names and event
    Private mVerbs As DesignerVerbCollection

    ' Override Verbs property
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get

            If (mVerbs Is Nothing) Then
                ' Set up the collection of designer verbs
                mVerbs = New DesignerVerbCollection()

                If (Not mVerbs Is Nothing) Then
                    ' Populate the collection of verbs
                    mVerbs.Add(New DesignerVerb("About", AddressOf ShowAboutBox))
                    mVerbs.Add(New DesignerVerb("Learn More Online", AddressOf GoToHelp))
                    mVerbs.Add(New DesignerVerb("Web Site", AddressOf GoToWebSite))
                End If

            End If

            ' Return the collection of verbs
            Return mVerbs

        End Get
    End Property

    ' Event handler called when "About" verb is clicked
    Private Sub ShowAboutBox(ByVal sender As Object, ByVal e As EventArgs)
        My.Forms.AboutBox.ShowDialog()
    End Sub

    Private Sub GoToHelp(ByVal sender As Object, ByVal e As EventArgs)
        Diagnostics.Process.Start("http://www.gridmap-vendor.example/vs-gridmap-help/")
    End Sub
    Private Sub GoToWebSite(ByVal sender As Object, ByVal e As EventArgs)
        Diagnostics.Process.Start("http://www.gridmap-vendor.example/vs-gridmap-english.asp")
    End Sub

End Class

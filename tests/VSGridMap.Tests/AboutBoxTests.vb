Imports System.ComponentModel.Design
Imports VSGridMapF35

Public Class AboutBoxTests

    <Theory>
    <InlineData(GetType(VSGridMapF35.SylazoGridMapDesigner))>
    <InlineData(GetType(VSGridMapF45.SylazoGridMapDesigner))>
    Public Sub DesignerVerbsAndItsAboutVerbOpensTheAboutBox(designer As Type)
        Dim d As ComponentDesigner = Activator.CreateInstance(designer)
        Assert.Equal({"About", "Learn More Online", "Web Site"}, d.Verbs.Cast(Of DesignerVerb).Select(Function(v) v.Text))
        ' The first verb, captioned "About" per the assertion above, runs modally, so the call
        ' returns only after ClickThrough presses the window's "Close" button; Assert.Single
        ' checks that exactly one modal window opened.
        Dim closed As List(Of Form) = ClickThrough("Close", Sub() d.Verbs(0).Invoke())
        Assert.IsType(Of AboutBox)(Assert.Single(closed))
    End Sub

    <Fact>
    Public Sub AboutBoxShowsItsInfoHighlightsLinksAndCloses()
        Dim f As New AboutBox
        f.Show()
        Assert.NotEqual("Titolo applicazione", Part(f, "ApplicationTitle").Text)
        ' The version must read as whole digits, a dot and exactly two digits, for example
        ' "Version 1.05".
        Assert.Matches("^Version \d+\.\d\d$", Part(f, "Version").Text)
        Assert.NotEqual("Copyright", Part(f, "Copyright").Text)
        For Each name As String In {"CmdWebSite", "CmdHelp", "CmdDll35", "CmdDll45", "CmdVsi", "CmdVsix", "CmdPrj35", "CmdPrj45"}
            Dim b As Control = Part(f, name)
            ' Raise calls the protected handler directly, so each link button must turn to the
            ' 255,76,76 red on hover and back to white on leave without any real mouse input.
            Raise(b, "OnMouseEnter", EventArgs.Empty)
            AssertColor(Color.FromArgb(255, 76, 76), b.BackColor)
            Raise(b, "OnMouseLeave", EventArgs.Empty)
            AssertColor(Color.White, b.BackColor)
        Next
        ' The form was opened with Show rather than ShowDialog, so closing it also disposes it,
        ' which the next line checks.
        CType(Part(f, "CmdClose"), Button).PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

End Class

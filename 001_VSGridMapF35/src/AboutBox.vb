Public NotInheritable Class AboutBox

    Private Sub AboutBox_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' An empty Title attribute falls back to the assembly name with any final extension
        ' removed; for example, an assembly name of "Tools.Grid" shows as "Tools".
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Copyright.Text = My.Application.Info.Copyright.Replace(" - All right", vbCrLf & "All right")

    End Sub

    Private Sub CmdClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    Private Sub CmdWebSite_Click(sender As System.Object, e As System.EventArgs) Handles CmdWebSite.Click
        ' Process.Start with a web address has the shell open it in the default browser; the
        ' dialog stays open and does not wait for the browser.
        System.Diagnostics.Process.Start("http://www.gridvendor.example/vs-gridmap-english.asp")
    End Sub

    Private Sub CmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles CmdHelp.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/vs-gridmap-help/")
    End Sub

    Private Sub CmdDll35_Click(sender As System.Object, e As System.EventArgs) Handles CmdDll35.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/files/VS/VSGridMap_DLL_3.5.zip")
    End Sub

    Private Sub CmdDll45_Click(sender As System.Object, e As System.EventArgs) Handles CmdDll45.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/files/VS/VSGridMap_DLL_4.5.zip")
    End Sub

    Private Sub CmdVsi_Click(sender As System.Object, e As System.EventArgs) Handles CmdVsi.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/files/VS/VSGridMap.vsi")
    End Sub

    Private Sub CmdVsix_Click(sender As System.Object, e As System.EventArgs) Handles CmdVsix.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/files/VS/VSGridMap.vsix")
    End Sub

    Private Sub CmdPrj35_Click(sender As System.Object, e As System.EventArgs) Handles CmdPrj35.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/files/VS/VSGridMap_Example_3.5.zip")
    End Sub
    Private Sub CmdPrj45_Click(sender As System.Object, e As System.EventArgs) Handles CmdPrj45.Click
        System.Diagnostics.Process.Start("http://www.gridvendor.example/files/VS/VSGridMap_Example_4.5.zip")
    End Sub
    ''' <summary>
    ''' The highlight is opaque (alpha 255) with RGB 255, 76, 76.
    ''' </summary>
    Private Sub MouseIn(Cmd As System.Windows.Forms.Button)
        Cmd.BackColor = Color.FromArgb(255, 255, 76, 76)
    End Sub
    ''' <summary>
    ''' Restores opaque white, so any other designer background color for the buttons is replaced
    ''' after the first hover.
    ''' </summary>
    Private Sub MouseOut(Cmd As System.Windows.Forms.Button)
        Cmd.BackColor = Color.FromArgb(255, 255, 255, 255)
    End Sub
    ''' <summary>
    ''' Each button wires MouseEnter to MouseIn and MouseLeave to MouseOut through Handles clauses.
    ''' A new button needs both handlers, or it stays highlighted or never lights up.
    ''' </summary>
    Private Sub CmdWebSite_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdWebSite.MouseEnter
        Call MouseIn(CmdWebSite)
    End Sub

    Private Sub CmdWebSite_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdWebSite.MouseLeave
        Call MouseOut(CmdWebSite)
    End Sub

    Private Sub CmdHelp_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdHelp.MouseEnter
        Call MouseIn(CmdHelp)
    End Sub

    Private Sub CmdHelp_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdHelp.MouseLeave
        Call MouseOut(CmdHelp)
    End Sub

    Private Sub CmdDll35_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdDll35.MouseEnter
        Call MouseIn(CmdDll35)
    End Sub

    Private Sub CmdDll35_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdDll35.MouseLeave
        Call MouseOut(CmdDll35)
    End Sub

    Private Sub CmdDll45_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdDll45.MouseEnter
        Call MouseIn(CmdDll45)
    End Sub

    Private Sub CmdDll45_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdDll45.MouseLeave
        Call MouseOut(CmdDll45)
    End Sub

    Private Sub CmdVsi_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdVsi.MouseEnter
        Call MouseIn(CmdVsi)
    End Sub

    Private Sub CmdVsi_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdVsi.MouseLeave
        Call MouseOut(CmdVsi)
    End Sub

    Private Sub CmdVsix_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdVsix.MouseEnter
        Call MouseIn(CmdVsix)
    End Sub

    Private Sub CmdVsix_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdVsix.MouseLeave
        Call MouseOut(CmdVsix)
    End Sub

    Private Sub CmdPrj35_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdPrj35.MouseEnter
        Call MouseIn(CmdPrj35)
    End Sub

    Private Sub CmdPrj35_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdPrj35.MouseLeave
        Call MouseOut(CmdPrj35)
    End Sub

    ''' <summary>
    ''' Handler order in the class does not matter, because the Handles clause alone binds each
    ''' method to its event.
    ''' </summary>
    Private Sub CmdPrj45_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CmdPrj45.MouseLeave
        Call MouseOut(CmdPrj45)
    End Sub

    Private Sub CmdPrj45_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CmdPrj45.MouseEnter
        Call MouseIn(CmdPrj45)
    End Sub
End Class

Imports System.Reflection

' The tests share one display and one message loop per thread, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Hosts the controls in a shown form and answers modal windows as a user would.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Runs act while a timer clicks the button captioned caption on every modal window that
    ''' opens. Returns the windows it closed.
    ''' </summary>
    Function ClickThrough(caption As String, act As Action) As List(Of Form)
        Dim closed As New List(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   Dim b As Button = FindButton(f, caption)
                                   If f.Modal AndAlso f.Visible AndAlso b IsNot Nothing AndAlso Not closed.Contains(f) Then
                                       closed.Add(f)
                                       b.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return closed
    End Function

    Private Function FindButton(parent As Control, caption As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = caption Then Return CType(c, Button)
            Dim b As Button = FindButton(c, caption)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Shows ctl in a form and passes the trial notice with OK; notices counts them.
    ''' </summary>
    Function Host(ctl As Control, Optional ByRef notices As Integer = 0) As Form
        Dim frm As New Form With {.Size = New Size(400, 400)}
        frm.Controls.Add(ctl)
        notices = ClickThrough("OK", Sub()
                                         frm.Show()
                                         Application.DoEvents()
                                     End Sub).Count
        Application.DoEvents()
        Return frm
    End Function

    Function Part(ctl As Control, name As String) As Control
        Return ctl.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' What the grid picture box paints.
    ''' </summary>
    Function Snap(grid As Control) As Bitmap
        Dim pic As Control = Part(grid, "PicGrid")
        Dim bmp As New Bitmap(pic.Width, pic.Height)
        pic.DrawToBitmap(bmp, New Rectangle(0, 0, pic.Width, pic.Height))
        Return bmp
    End Function

    ''' <summary>
    ''' Raises an event of ctl through its protected On... method, as the window system does.
    ''' </summary>
    Sub Raise(ctl As Control, method As String, e As EventArgs)
        ctl.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {e})
    End Sub

    Function Mouse(x As Integer, y As Integer, Optional delta As Integer = 0) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, delta)
    End Function

    Sub AssertColor(expected As Color, actual As Color)
        Assert.Equal(expected.ToArgb, actual.ToArgb)
    End Sub

End Module

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SylazoGridMap
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.HhScroll = New System.Windows.Forms.HScrollBar()
        Me.VvScroll = New System.Windows.Forms.VScrollBar()
        Me.PicContent = New System.Windows.Forms.PictureBox()
        Me.PicGrid = New System.Windows.Forms.PictureBox()
        Me.PicCorner = New System.Windows.Forms.PictureBox()
        CType(Me.PicContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCorner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HhScroll
        '
        Me.HhScroll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HhScroll.Location = New System.Drawing.Point(0, 83)
        Me.HhScroll.Name = "HhScroll"
        Me.HhScroll.Size = New System.Drawing.Size(83, 17)
        Me.HhScroll.TabIndex = 0
        '
        'VvScroll
        '
        Me.VvScroll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VvScroll.Location = New System.Drawing.Point(83, 0)
        Me.VvScroll.Name = "VvScroll"
        Me.VvScroll.Size = New System.Drawing.Size(17, 83)
        Me.VvScroll.TabIndex = 1
        '
        'PicContent
        '
        Me.PicContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicContent.BackColor = System.Drawing.SystemColors.Control
        Me.PicContent.Location = New System.Drawing.Point(0, 0)
        Me.PicContent.Margin = New System.Windows.Forms.Padding(0)
        Me.PicContent.Name = "PicContent"
        Me.PicContent.Size = New System.Drawing.Size(83, 83)
        Me.PicContent.TabIndex = 2
        Me.PicContent.TabStop = False
        '
        'PicGrid
        '
        Me.PicGrid.BackColor = System.Drawing.Color.White
        Me.PicGrid.Location = New System.Drawing.Point(0, 0)
        Me.PicGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.PicGrid.Name = "PicGrid"
        Me.PicGrid.Size = New System.Drawing.Size(50, 50)
        Me.PicGrid.TabIndex = 3
        Me.PicGrid.TabStop = False
        '
        'PicCorner
        '
        Me.PicCorner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicCorner.Location = New System.Drawing.Point(83, 83)
        Me.PicCorner.Margin = New System.Windows.Forms.Padding(0)
        Me.PicCorner.Name = "PicCorner"
        Me.PicCorner.Size = New System.Drawing.Size(17, 17)
        Me.PicCorner.TabIndex = 4
        Me.PicCorner.TabStop = False
        '
        'SylazoGridMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PicCorner)
        Me.Controls.Add(Me.HhScroll)
        Me.Controls.Add(Me.VvScroll)
        Me.Controls.Add(Me.PicGrid)
        Me.Controls.Add(Me.PicContent)
        Me.Name = "SylazoGridMap"
        Me.Size = New System.Drawing.Size(100, 100)
        CType(Me.PicContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCorner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents HhScroll As System.Windows.Forms.HScrollBar
    Private WithEvents VvScroll As System.Windows.Forms.VScrollBar
    Friend WithEvents PicContent As System.Windows.Forms.PictureBox
    Friend WithEvents PicGrid As System.Windows.Forms.PictureBox
    Friend WithEvents PicCorner As System.Windows.Forms.PictureBox
End Class

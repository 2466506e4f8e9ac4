<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Version = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.PanTop = New System.Windows.Forms.Panel()
        Me.PanBottom = New System.Windows.Forms.Panel()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.PanCorner = New System.Windows.Forms.Panel()
        Me.CmdVsix = New System.Windows.Forms.Button()
        Me.CmdVsi = New System.Windows.Forms.Button()
        Me.CmdWebSite = New System.Windows.Forms.Button()
        Me.CmdHelp = New System.Windows.Forms.Button()
        Me.CmdDll35 = New System.Windows.Forms.Button()
        Me.CmdPrj35 = New System.Windows.Forms.Button()
        Me.CmdDll45 = New System.Windows.Forms.Button()
        Me.CmdPrj45 = New System.Windows.Forms.Button()
        Me.PanTop.SuspendLayout()
        Me.PanBottom.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanCorner.SuspendLayout()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.AutoSize = True
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.Color.White
        Me.Version.Location = New System.Drawing.Point(15, 70)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(101, 15)
        Me.Version.TabIndex = 1
        Me.Version.Text = "Version {0}.{1:00}"
        '
        'Copyright
        '
        Me.Copyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(10, 8)
        Me.Copyright.Margin = New System.Windows.Forms.Padding(0)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(230, 36)
        Me.Copyright.TabIndex = 2
        Me.Copyright.Text = "Copyright"
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.AutoSize = True
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.White
        Me.ApplicationTitle.Location = New System.Drawing.Point(10, 40)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(217, 29)
        Me.ApplicationTitle.TabIndex = 0
        Me.ApplicationTitle.Text = "Titolo applicazione"
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdClose.Location = New System.Drawing.Point(10, 0)
        Me.CmdClose.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(75, 23)
        Me.CmdClose.TabIndex = 5
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        '
        'PanTop
        '
        Me.PanTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.PanTop.Controls.Add(Me.ApplicationTitle)
        Me.PanTop.Controls.Add(Me.Version)
        Me.PanTop.Location = New System.Drawing.Point(10, 10)
        Me.PanTop.Margin = New System.Windows.Forms.Padding(0)
        Me.PanTop.Name = "PanTop"
        Me.PanTop.Size = New System.Drawing.Size(400, 100)
        Me.PanTop.TabIndex = 6
        '
        'PanBottom
        '
        Me.PanBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.PanBottom.Controls.Add(Me.PicLogo)
        Me.PanBottom.Controls.Add(Me.Copyright)
        Me.PanBottom.Location = New System.Drawing.Point(10, 290)
        Me.PanBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.PanBottom.Name = "PanBottom"
        Me.PanBottom.Size = New System.Drawing.Size(400, 50)
        Me.PanBottom.TabIndex = 7
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.BackgroundImage = My.Resources.Resources.Logo_150x36
        Me.PicLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PicLogo.Location = New System.Drawing.Point(240, 8)
        Me.PicLogo.Margin = New System.Windows.Forms.Padding(0)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(150, 36)
        Me.PicLogo.TabIndex = 10
        Me.PicLogo.TabStop = False
        '
        'PanCorner
        '
        Me.PanCorner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanCorner.BackColor = System.Drawing.Color.White
        Me.PanCorner.Controls.Add(Me.CmdClose)
        Me.PanCorner.Location = New System.Drawing.Point(325, 10)
        Me.PanCorner.Margin = New System.Windows.Forms.Padding(0)
        Me.PanCorner.Name = "PanCorner"
        Me.PanCorner.Size = New System.Drawing.Size(85, 33)
        Me.PanCorner.TabIndex = 8
        '
        'CmdVsix
        '
        Me.CmdVsix.BackColor = System.Drawing.Color.White
        Me.CmdVsix.FlatAppearance.BorderSize = 0
        Me.CmdVsix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdVsix.Image = My.Resources.Resources.vsix_32
        Me.CmdVsix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdVsix.Location = New System.Drawing.Point(210, 160)
        Me.CmdVsix.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdVsix.Name = "CmdVsix"
        Me.CmdVsix.Size = New System.Drawing.Size(200, 40)
        Me.CmdVsix.TabIndex = 17
        Me.CmdVsix.Text = " VSIX Installer package F.4.5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " VS 2012, 2013, 2015, 2017"
        Me.CmdVsix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdVsix.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdVsix.UseVisualStyleBackColor = False
        '
        'CmdVsi
        '
        Me.CmdVsi.BackColor = System.Drawing.Color.White
        Me.CmdVsi.FlatAppearance.BorderSize = 0
        Me.CmdVsi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdVsi.Image = My.Resources.Resources.vsix_32
        Me.CmdVsi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdVsi.Location = New System.Drawing.Point(210, 120)
        Me.CmdVsi.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdVsi.Name = "CmdVsi"
        Me.CmdVsi.Size = New System.Drawing.Size(200, 40)
        Me.CmdVsi.TabIndex = 13
        Me.CmdVsi.Text = " VSI Installer package F.3.5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " VS 2005, 2008, 2010"
        Me.CmdVsi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdVsi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdVsi.UseVisualStyleBackColor = False
        '
        'CmdWebSite
        '
        Me.CmdWebSite.BackColor = System.Drawing.Color.White
        Me.CmdWebSite.FlatAppearance.BorderSize = 0
        Me.CmdWebSite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdWebSite.Image = My.Resources.Resources.www_32
        Me.CmdWebSite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdWebSite.Location = New System.Drawing.Point(10, 120)
        Me.CmdWebSite.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdWebSite.Name = "CmdWebSite"
        Me.CmdWebSite.Size = New System.Drawing.Size(200, 40)
        Me.CmdWebSite.TabIndex = 18
        Me.CmdWebSite.Text = " Visit VS Grid Web Site"
        Me.CmdWebSite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdWebSite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdWebSite.UseVisualStyleBackColor = False
        '
        'CmdHelp
        '
        Me.CmdHelp.BackColor = System.Drawing.Color.White
        Me.CmdHelp.FlatAppearance.BorderSize = 0
        Me.CmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdHelp.Image = My.Resources.Resources.www_32
        Me.CmdHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdHelp.Location = New System.Drawing.Point(10, 160)
        Me.CmdHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(200, 40)
        Me.CmdHelp.TabIndex = 19
        Me.CmdHelp.Text = " Learn More Online"
        Me.CmdHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdHelp.UseVisualStyleBackColor = False
        '
        'CmdDll35
        '
        Me.CmdDll35.BackColor = System.Drawing.Color.White
        Me.CmdDll35.FlatAppearance.BorderSize = 0
        Me.CmdDll35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdDll35.Image = My.Resources.Resources.dll_32
        Me.CmdDll35.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDll35.Location = New System.Drawing.Point(10, 200)
        Me.CmdDll35.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdDll35.Name = "CmdDll35"
        Me.CmdDll35.Size = New System.Drawing.Size(200, 40)
        Me.CmdDll35.TabIndex = 20
        Me.CmdDll35.Text = " DLL Framework 3.5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Download just DLL"
        Me.CmdDll35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDll35.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdDll35.UseVisualStyleBackColor = False
        '
        'CmdPrj35
        '
        Me.CmdPrj35.BackColor = System.Drawing.Color.White
        Me.CmdPrj35.FlatAppearance.BorderSize = 0
        Me.CmdPrj35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdPrj35.Image = My.Resources.Resources.prj_32
        Me.CmdPrj35.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdPrj35.Location = New System.Drawing.Point(210, 200)
        Me.CmdPrj35.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdPrj35.Name = "CmdPrj35"
        Me.CmdPrj35.Size = New System.Drawing.Size(200, 40)
        Me.CmdPrj35.TabIndex = 23
        Me.CmdPrj35.Text = " Visual Studio Example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  for Framework 3.5"
        Me.CmdPrj35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdPrj35.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdPrj35.UseVisualStyleBackColor = False
        '
        'CmdDll45
        '
        Me.CmdDll45.BackColor = System.Drawing.Color.White
        Me.CmdDll45.FlatAppearance.BorderSize = 0
        Me.CmdDll45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdDll45.Image = My.Resources.Resources.dll_32
        Me.CmdDll45.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDll45.Location = New System.Drawing.Point(10, 240)
        Me.CmdDll45.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdDll45.Name = "CmdDll45"
        Me.CmdDll45.Size = New System.Drawing.Size(200, 40)
        Me.CmdDll45.TabIndex = 24
        Me.CmdDll45.Text = " DLL Framework 4.5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Download just DLL"
        Me.CmdDll45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDll45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdDll45.UseVisualStyleBackColor = False
        '
        'CmdPrj45
        '
        Me.CmdPrj45.BackColor = System.Drawing.Color.White
        Me.CmdPrj45.FlatAppearance.BorderSize = 0
        Me.CmdPrj45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdPrj45.Image = My.Resources.Resources.prj_32
        Me.CmdPrj45.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdPrj45.Location = New System.Drawing.Point(210, 240)
        Me.CmdPrj45.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdPrj45.Name = "CmdPrj45"
        Me.CmdPrj45.Size = New System.Drawing.Size(200, 40)
        Me.CmdPrj45.TabIndex = 25
        Me.CmdPrj45.Text = " Visual Studio Example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  for Framework 4.5"
        Me.CmdPrj45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdPrj45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdPrj45.UseVisualStyleBackColor = False
        '
        'AboutBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(418, 348)
        Me.ControlBox = False
        Me.Controls.Add(Me.CmdPrj45)
        Me.Controls.Add(Me.CmdDll45)
        Me.Controls.Add(Me.PanCorner)
        Me.Controls.Add(Me.CmdPrj35)
        Me.Controls.Add(Me.CmdDll35)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.CmdWebSite)
        Me.Controls.Add(Me.CmdVsix)
        Me.Controls.Add(Me.CmdVsi)
        Me.Controls.Add(Me.PanBottom)
        Me.Controls.Add(Me.PanTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PanTop.ResumeLayout(False)
        Me.PanTop.PerformLayout()
        Me.PanBottom.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanCorner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents PanTop As System.Windows.Forms.Panel
    Friend WithEvents PanBottom As System.Windows.Forms.Panel
    Friend WithEvents PanCorner As System.Windows.Forms.Panel
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents CmdVsi As System.Windows.Forms.Button
    Friend WithEvents CmdVsix As System.Windows.Forms.Button
    Friend WithEvents CmdWebSite As System.Windows.Forms.Button
    Friend WithEvents CmdHelp As System.Windows.Forms.Button
    Friend WithEvents CmdDll35 As System.Windows.Forms.Button
    Friend WithEvents CmdPrj35 As System.Windows.Forms.Button
    Friend WithEvents CmdDll45 As System.Windows.Forms.Button
    Friend WithEvents CmdPrj45 As System.Windows.Forms.Button

End Class

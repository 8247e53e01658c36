<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Me.pbox_gsLogo = New System.Windows.Forms.PictureBox
        Me.pbox_bgTop = New System.Windows.Forms.PictureBox
        Me.pbox_bgBottom = New System.Windows.Forms.PictureBox
        Me.b3_mainMenu = New DA.Button3
        Me.Button31 = New DA.Button3
        Me.wb_Content = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'pbox_gsLogo
        '
        Me.pbox_gsLogo.Image = CType(resources.GetObject("pbox_gsLogo.Image"), System.Drawing.Image)
        Me.pbox_gsLogo.Location = New System.Drawing.Point(0, 0)
        Me.pbox_gsLogo.Name = "pbox_gsLogo"
        Me.pbox_gsLogo.Size = New System.Drawing.Size(240, 52)
        Me.pbox_gsLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbox_bgTop
        '
        Me.pbox_bgTop.Image = CType(resources.GetObject("pbox_bgTop.Image"), System.Drawing.Image)
        Me.pbox_bgTop.Location = New System.Drawing.Point(0, 52)
        Me.pbox_bgTop.Name = "pbox_bgTop"
        Me.pbox_bgTop.Size = New System.Drawing.Size(240, 30)
        Me.pbox_bgTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbox_bgBottom
        '
        Me.pbox_bgBottom.Image = CType(resources.GetObject("pbox_bgBottom.Image"), System.Drawing.Image)
        Me.pbox_bgBottom.Location = New System.Drawing.Point(0, 265)
        Me.pbox_bgBottom.Name = "pbox_bgBottom"
        Me.pbox_bgBottom.Size = New System.Drawing.Size(240, 29)
        Me.pbox_bgBottom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'b3_mainMenu
        '
        Me.b3_mainMenu.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_mainMenu.ActiveBackgroundImage = CType(resources.GetObject("b3_mainMenu.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_mainMenu.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_mainMenu.ActiveForeColor = System.Drawing.Color.White
        Me.b3_mainMenu.BackgroundImage = CType(resources.GetObject("b3_mainMenu.BackgroundImage"), System.Drawing.Image)
        Me.b3_mainMenu.BorderColor = System.Drawing.Color.Black
        Me.b3_mainMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_mainMenu.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.b3_mainMenu.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_mainMenu.DisabledBackgroundImage = Nothing
        Me.b3_mainMenu.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_mainMenu.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_mainMenu.HideFocusBorder = True
        Me.b3_mainMenu.Location = New System.Drawing.Point(2, 270)
        Me.b3_mainMenu.Name = "b3_mainMenu"
        Me.b3_mainMenu.Size = New System.Drawing.Size(85, 23)
        Me.b3_mainMenu.TabIndex = 4
        Me.b3_mainMenu.TransparentImage = True
        '
        'Button31
        '
        Me.Button31.ActiveBackColor = System.Drawing.Color.Black
        Me.Button31.ActiveBackgroundImage = CType(resources.GetObject("Button31.ActiveBackgroundImage"), System.Drawing.Image)
        Me.Button31.ActiveBorderColor = System.Drawing.Color.Black
        Me.Button31.ActiveForeColor = System.Drawing.Color.White
        Me.Button31.BackgroundImage = CType(resources.GetObject("Button31.BackgroundImage"), System.Drawing.Image)
        Me.Button31.BorderColor = System.Drawing.Color.Black
        Me.Button31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Button31.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button31.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.Button31.DisabledBackgroundImage = Nothing
        Me.Button31.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.Button31.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Button31.HideFocusBorder = True
        Me.Button31.Location = New System.Drawing.Point(172, 270)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(63, 23)
        Me.Button31.TabIndex = 5
        Me.Button31.TransparentImage = True
        Me.Button31.Visible = False
        '
        'wb_Content
        '
        Me.wb_Content.Location = New System.Drawing.Point(0, 82)
        Me.wb_Content.Name = "wb_Content"
        Me.wb_Content.Size = New System.Drawing.Size(240, 183)
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.wb_Content)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.b3_mainMenu)
        Me.Controls.Add(Me.pbox_bgBottom)
        Me.Controls.Add(Me.pbox_bgTop)
        Me.Controls.Add(Me.pbox_gsLogo)
        Me.Name = "frmHelp"
        Me.Text = "frmHelp"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbox_gsLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_bgTop As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_bgBottom As System.Windows.Forms.PictureBox
    Friend WithEvents b3_mainMenu As DA.Button3
    Friend WithEvents Button31 As DA.Button3
    Friend WithEvents wb_Content As System.Windows.Forms.WebBrowser
End Class

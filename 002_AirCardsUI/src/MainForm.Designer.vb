<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.picUnlock = New System.Windows.Forms.PictureBox
        Me.picTestName = New System.Windows.Forms.PictureBox
        Me.imgListLicense = New System.Windows.Forms.ImageList
        Me.pboxBG = New System.Windows.Forms.PictureBox
        Me.pbox_bgTitle = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.b3_Start = New DA.Button3
        Me.b3_help = New DA.Button3
        Me.timer_EnableControls = New System.Windows.Forms.Timer
        Me.tlabDBDate = New AirCards.UI.transparentLabel
        Me.tlabDBTitle = New AirCards.UI.transparentLabel
        Me.tlabVersion = New AirCards.UI.transparentLabel
        Me.SuspendLayout()
        '
        'picUnlock
        '
        Me.picUnlock.Image = CType(resources.GetObject("picUnlock.Image"), System.Drawing.Image)
        Me.picUnlock.Location = New System.Drawing.Point(0, 182)
        Me.picUnlock.Name = "picUnlock"
        Me.picUnlock.Size = New System.Drawing.Size(240, 52)
        Me.picUnlock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'picTestName
        '
        Me.picTestName.Image = CType(resources.GetObject("picTestName.Image"), System.Drawing.Image)
        Me.picTestName.Location = New System.Drawing.Point(73, 93)
        Me.picTestName.Name = "picTestName"
        Me.picTestName.Size = New System.Drawing.Size(167, 52)
        Me.picTestName.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTestName.Visible = False
        '
        'imgListLicense
        '
        Me.imgListLicense.ImageSize = New System.Drawing.Size(240, 52)
        Me.imgListLicense.Images.Clear()
        Me.imgListLicense.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.imgListLicense.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        '
        'pboxBG
        '
        Me.pboxBG.Image = CType(resources.GetObject("pboxBG.Image"), System.Drawing.Image)
        Me.pboxBG.Location = New System.Drawing.Point(0, 0)
        Me.pboxBG.Name = "pboxBG"
        Me.pboxBG.Size = New System.Drawing.Size(240, 295)
        Me.pboxBG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbox_bgTitle
        '
        Me.pbox_bgTitle.Image = CType(resources.GetObject("pbox_bgTitle.Image"), System.Drawing.Image)
        Me.pbox_bgTitle.Location = New System.Drawing.Point(0, 0)
        Me.pbox_bgTitle.Name = "pbox_bgTitle"
        Me.pbox_bgTitle.Size = New System.Drawing.Size(240, 87)
        Me.pbox_bgTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(2, 93)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(62, 79)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 234)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(240, 60)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'b3_Start
        '
        Me.b3_Start.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_Start.ActiveBackgroundImage = CType(resources.GetObject("b3_Start.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_Start.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_Start.ActiveForeColor = System.Drawing.Color.White
        Me.b3_Start.BackgroundImage = CType(resources.GetObject("b3_Start.BackgroundImage"), System.Drawing.Image)
        Me.b3_Start.BorderColor = System.Drawing.Color.Black
        Me.b3_Start.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_Start.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_Start.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_Start.DisabledBackgroundImage = Nothing
        Me.b3_Start.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_Start.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_Start.HideFocusBorder = True
        Me.b3_Start.Location = New System.Drawing.Point(73, 145)
        Me.b3_Start.Name = "b3_Start"
        Me.b3_Start.Size = New System.Drawing.Size(75, 28)
        Me.b3_Start.TabIndex = 25
        Me.b3_Start.TransparentImage = True
        '
        'b3_help
        '
        Me.b3_help.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_help.ActiveBackgroundImage = CType(resources.GetObject("b3_help.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_help.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_help.ActiveForeColor = System.Drawing.Color.White
        Me.b3_help.BackgroundImage = CType(resources.GetObject("b3_help.BackgroundImage"), System.Drawing.Image)
        Me.b3_help.BorderColor = System.Drawing.Color.Black
        Me.b3_help.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_help.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_help.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_help.DisabledBackgroundImage = Nothing
        Me.b3_help.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_help.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_help.HideFocusBorder = True
        Me.b3_help.Location = New System.Drawing.Point(215, 49)
        Me.b3_help.Name = "b3_help"
        Me.b3_help.Size = New System.Drawing.Size(18, 17)
        Me.b3_help.TabIndex = 26
        Me.b3_help.TransparentImage = True
        '
        'timer_EnableControls
        '
        Me.timer_EnableControls.Interval = 50
        '
        'tlabDBDate
        '
        Me.tlabDBDate.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tlabDBDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tlabDBDate.Location = New System.Drawing.Point(163, 261)
        Me.tlabDBDate.Name = "tlabDBDate"
        Me.tlabDBDate.Size = New System.Drawing.Size(75, 15)
        Me.tlabDBDate.TabIndex = 24
        '
        'tlabDBTitle
        '
        Me.tlabDBTitle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tlabDBTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.tlabDBTitle.Location = New System.Drawing.Point(2, 261)
        Me.tlabDBTitle.Name = "tlabDBTitle"
        Me.tlabDBTitle.Size = New System.Drawing.Size(160, 15)
        Me.tlabDBTitle.TabIndex = 23
        Me.tlabDBTitle.Text = "Question Database Created:"
        '
        'tlabVersion
        '
        Me.tlabVersion.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tlabVersion.ForeColor = System.Drawing.Color.White
        Me.tlabVersion.Location = New System.Drawing.Point(5, 70)
        Me.tlabVersion.Name = "tlabVersion"
        Me.tlabVersion.Size = New System.Drawing.Size(57, 15)
        Me.tlabVersion.TabIndex = 11
        Me.tlabVersion.Tag = ""
        Me.tlabVersion.Text = "v. 1.1"
        Me.tlabVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.picTestName)
        Me.Controls.Add(Me.b3_help)
        Me.Controls.Add(Me.b3_Start)
        Me.Controls.Add(Me.tlabDBDate)
        Me.Controls.Add(Me.tlabDBTitle)
        Me.Controls.Add(Me.tlabVersion)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pbox_bgTitle)
        Me.Controls.Add(Me.picUnlock)
        Me.Controls.Add(Me.pboxBG)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.Text = "AirCards"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picUnlock As System.Windows.Forms.PictureBox
    Friend WithEvents picTestName As System.Windows.Forms.PictureBox
    Friend WithEvents imgListLicense As System.Windows.Forms.ImageList
    Friend WithEvents pboxBG As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_bgTitle As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tlabVersion As AirCards.UI.transparentLabel
    Friend WithEvents tlabDBTitle As AirCards.UI.transparentLabel
    Friend WithEvents tlabDBDate As AirCards.UI.transparentLabel
    Friend WithEvents b3_Start As DA.Button3
    Friend WithEvents b3_help As DA.Button3
    Friend WithEvents timer_EnableControls As System.Windows.Forms.Timer
End Class

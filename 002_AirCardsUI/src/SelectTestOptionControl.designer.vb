<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTestOptionControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTestOptionControl))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.rbSC_cycle = New System.Windows.Forms.RadioButton
        Me.rbSC_once = New System.Windows.Forms.RadioButton
        Me.cbSC_shuffle = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rbFS_instant = New System.Windows.Forms.RadioButton
        Me.rbFS_click = New System.Windows.Forms.RadioButton
        Me.rbFS_byTime = New System.Windows.Forms.RadioButton
        Me.ddlFS_time = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cbFlaggedOnly = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(7, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.Text = "Show Cards"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'rbSC_cycle
        '
        Me.rbSC_cycle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.rbSC_cycle.Location = New System.Drawing.Point(8, 55)
        Me.rbSC_cycle.Name = "rbSC_cycle"
        Me.rbSC_cycle.Size = New System.Drawing.Size(100, 16)
        Me.rbSC_cycle.TabIndex = 16
        Me.rbSC_cycle.Text = " Cycle"
        '
        'rbSC_once
        '
        Me.rbSC_once.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.rbSC_once.Location = New System.Drawing.Point(8, 73)
        Me.rbSC_once.Name = "rbSC_once"
        Me.rbSC_once.Size = New System.Drawing.Size(96, 16)
        Me.rbSC_once.TabIndex = 17
        Me.rbSC_once.Text = " Each card once"
        '
        'cbSC_shuffle
        '
        Me.cbSC_shuffle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cbSC_shuffle.Location = New System.Drawing.Point(110, 55)
        Me.cbSC_shuffle.Name = "cbSC_shuffle"
        Me.cbSC_shuffle.Size = New System.Drawing.Size(96, 15)
        Me.cbSC_shuffle.TabIndex = 18
        Me.cbSC_shuffle.Text = "Random order"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.Text = "Show Flip-Side"
        '
        'rbFS_instant
        '
        Me.rbFS_instant.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.rbFS_instant.Location = New System.Drawing.Point(1, 3)
        Me.rbFS_instant.Name = "rbFS_instant"
        Me.rbFS_instant.Size = New System.Drawing.Size(100, 15)
        Me.rbFS_instant.TabIndex = 21
        Me.rbFS_instant.Text = " Instantly"
        '
        'rbFS_click
        '
        Me.rbFS_click.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.rbFS_click.Location = New System.Drawing.Point(1, 21)
        Me.rbFS_click.Name = "rbFS_click"
        Me.rbFS_click.Size = New System.Drawing.Size(100, 15)
        Me.rbFS_click.TabIndex = 22
        Me.rbFS_click.Text = " On mouse click"
        '
        'rbFS_byTime
        '
        Me.rbFS_byTime.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.rbFS_byTime.Location = New System.Drawing.Point(1, 39)
        Me.rbFS_byTime.Name = "rbFS_byTime"
        Me.rbFS_byTime.Size = New System.Drawing.Size(50, 15)
        Me.rbFS_byTime.TabIndex = 23
        Me.rbFS_byTime.Text = " After"
        '
        'ddlFS_time
        '
        Me.ddlFS_time.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ddlFS_time.Enabled = False
        Me.ddlFS_time.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ddlFS_time.Items.Add("2")
        Me.ddlFS_time.Items.Add("5")
        Me.ddlFS_time.Items.Add("10")
        Me.ddlFS_time.Items.Add("15")
        Me.ddlFS_time.Items.Add("20")
        Me.ddlFS_time.Items.Add("25")
        Me.ddlFS_time.Items.Add("30")
        Me.ddlFS_time.Location = New System.Drawing.Point(52, 37)
        Me.ddlFS_time.Name = "ddlFS_time"
        Me.ddlFS_time.Size = New System.Drawing.Size(51, 20)
        Me.ddlFS_time.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(105, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 14)
        Me.Label3.Text = "seconds"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbFS_instant)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.rbFS_click)
        Me.Panel1.Controls.Add(Me.ddlFS_time)
        Me.Panel1.Controls.Add(Me.rbFS_byTime)
        Me.Panel1.Location = New System.Drawing.Point(7, 111)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(149, 58)
        '
        'cbFlaggedOnly
        '
        Me.cbFlaggedOnly.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cbFlaggedOnly.Location = New System.Drawing.Point(110, 74)
        Me.cbFlaggedOnly.Name = "cbFlaggedOnly"
        Me.cbFlaggedOnly.Size = New System.Drawing.Size(116, 15)
        Me.cbFlaggedOnly.TabIndex = 21
        Me.cbFlaggedOnly.Text = "Show flagged only"
        '
        'SelectTestOptionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cbFlaggedOnly)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbSC_shuffle)
        Me.Controls.Add(Me.rbSC_once)
        Me.Controls.Add(Me.rbSC_cycle)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "SelectTestOptionControl"
        Me.Size = New System.Drawing.Size(240, 215)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents rbSC_cycle As System.Windows.Forms.RadioButton
    Friend WithEvents rbSC_once As System.Windows.Forms.RadioButton
    Friend WithEvents cbSC_shuffle As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbFS_instant As System.Windows.Forms.RadioButton
    Friend WithEvents rbFS_click As System.Windows.Forms.RadioButton
    Friend WithEvents rbFS_byTime As System.Windows.Forms.RadioButton
    Friend WithEvents ddlFS_time As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cbFlaggedOnly As System.Windows.Forms.CheckBox

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Me.components = New System.ComponentModel.Container()
        Me.oFile = New System.Windows.Forms.OpenFileDialog()
        Me.bSelectOrb = New System.Windows.Forms.Button()
        Me.pbOrb = New System.Windows.Forms.PictureBox()
        Me.pDev = New System.Windows.Forms.Panel()
        Me.lllDev = New System.Windows.Forms.LinkLabel()
        Me.llDev = New System.Windows.Forms.Label()
        Me.pbDev = New System.Windows.Forms.PictureBox()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.cbStyle = New System.Windows.Forms.ComboBox()
        Me.llStyle = New System.Windows.Forms.Label()
        Me.bApply = New System.Windows.Forms.Button()
        Me.cbStartup = New System.Windows.Forms.CheckBox()
        Me.bRestoreOrb = New System.Windows.Forms.Button()
        Me.llPosition = New System.Windows.Forms.Label()
        Me.cbPosition = New System.Windows.Forms.ComboBox()
        Me.cbVideo = New System.Windows.Forms.CheckBox()
        CType(Me.pbOrb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pDev.SuspendLayout()
        CType(Me.pbDev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'oFile
        '
        Me.oFile.Filter = "Animated GIF|*.gif"
        '
        'bSelectOrb
        '
        Me.bSelectOrb.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.bSelectOrb.Location = New System.Drawing.Point(72, 12)
        Me.bSelectOrb.Name = "bSelectOrb"
        Me.bSelectOrb.Size = New System.Drawing.Size(77, 54)
        Me.bSelectOrb.TabIndex = 1
        Me.bSelectOrb.Text = "Select Orb"
        Me.bSelectOrb.UseVisualStyleBackColor = True
        '
        'pbOrb
        '
        Me.pbOrb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOrb.Image = My.Resources.Resources._default
        Me.pbOrb.Location = New System.Drawing.Point(12, 12)
        Me.pbOrb.Name = "pbOrb"
        Me.pbOrb.Size = New System.Drawing.Size(54, 54)
        Me.pbOrb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbOrb.TabIndex = 2
        Me.pbOrb.TabStop = False
        '
        'pDev
        '
        Me.pDev.Controls.Add(Me.lllDev)
        Me.pDev.Controls.Add(Me.llDev)
        Me.pDev.Controls.Add(Me.pbDev)
        Me.pDev.Location = New System.Drawing.Point(12, 144)
        Me.pDev.Name = "pDev"
        Me.pDev.Size = New System.Drawing.Size(165, 50)
        Me.pDev.TabIndex = 9
        '
        'lllDev
        '
        Me.lllDev.AutoSize = True
        Me.lllDev.Font = New System.Drawing.Font("Segoe Print", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lllDev.Location = New System.Drawing.Point(50, 27)
        Me.lllDev.Name = "lllDev"
        Me.lllDev.Size = New System.Drawing.Size(116, 19)
        Me.lllDev.TabIndex = 2
        Me.lllDev.TabStop = True
        Me.lllDev.Text = "lantevan.example"
        '
        'llDev
        '
        Me.llDev.AutoSize = True
        Me.llDev.Font = New System.Drawing.Font("Segoe Print", 9.5!, System.Drawing.FontStyle.Bold)
        Me.llDev.Location = New System.Drawing.Point(52, 3)
        Me.llDev.Name = "llDev"
        Me.llDev.Size = New System.Drawing.Size(111, 23)
        Me.llDev.TabIndex = 1
        Me.llDev.Text = "Brinolia Bramevel"
        '
        'pbDev
        '
        Me.pbDev.Image = My.Resources.Resources.pbkid
        Me.pbDev.Location = New System.Drawing.Point(0, 0)
        Me.pbDev.Name = "pbDev"
        Me.pbDev.Size = New System.Drawing.Size(50, 50)
        Me.pbDev.TabIndex = 0
        Me.pbDev.TabStop = False
        '
        'Timer
        '
        Me.Timer.Enabled = True
        '
        'cbStyle
        '
        Me.cbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStyle.FormattingEnabled = True
        Me.cbStyle.Items.AddRange(New Object() {"Zoom", "Normal", "Center", "Stretch"})
        Me.cbStyle.Location = New System.Drawing.Point(12, 90)
        Me.cbStyle.Name = "cbStyle"
        Me.cbStyle.Size = New System.Drawing.Size(105, 23)
        Me.cbStyle.TabIndex = 5
        '
        'llStyle
        '
        Me.llStyle.AutoSize = True
        Me.llStyle.Location = New System.Drawing.Point(12, 72)
        Me.llStyle.Name = "llStyle"
        Me.llStyle.Size = New System.Drawing.Size(72, 15)
        Me.llStyle.TabIndex = 3
        Me.llStyle.Text = "Image Style:"
        '
        'bApply
        '
        Me.bApply.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.bApply.Location = New System.Drawing.Point(182, 144)
        Me.bApply.Name = "bApply"
        Me.bApply.Size = New System.Drawing.Size(50, 50)
        Me.bApply.TabIndex = 10
        Me.bApply.Text = "Apply"
        Me.bApply.UseVisualStyleBackColor = True
        '
        'cbStartup
        '
        Me.cbStartup.AutoSize = True
        Me.cbStartup.Location = New System.Drawing.Point(12, 119)
        Me.cbStartup.Name = "cbStartup"
        Me.cbStartup.Size = New System.Drawing.Size(106, 19)
        Me.cbStartup.TabIndex = 7
        Me.cbStartup.Text = "Run on Startup"
        Me.cbStartup.UseVisualStyleBackColor = True
        '
        'bRestoreOrb
        '
        Me.bRestoreOrb.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.bRestoreOrb.Location = New System.Drawing.Point(155, 12)
        Me.bRestoreOrb.Name = "bRestoreOrb"
        Me.bRestoreOrb.Size = New System.Drawing.Size(77, 54)
        Me.bRestoreOrb.TabIndex = 2
        Me.bRestoreOrb.Text = "Restore Orb"
        Me.bRestoreOrb.UseVisualStyleBackColor = True
        '
        'llPosition
        '
        Me.llPosition.AutoSize = True
        Me.llPosition.Location = New System.Drawing.Point(124, 72)
        Me.llPosition.Name = "llPosition"
        Me.llPosition.Size = New System.Drawing.Size(97, 15)
        Me.llPosition.TabIndex = 4
        Me.llPosition.Text = "Taskbar Position:"
        '
        'cbPosition
        '
        Me.cbPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPosition.FormattingEnabled = True
        Me.cbPosition.Items.AddRange(New Object() {"Bottom", "Left", "Right", "Top"})
        Me.cbPosition.Location = New System.Drawing.Point(127, 90)
        Me.cbPosition.Name = "cbPosition"
        Me.cbPosition.Size = New System.Drawing.Size(105, 23)
        Me.cbPosition.TabIndex = 6
        '
        'cbVideo
        '
        Me.cbVideo.AutoSize = True
        Me.cbVideo.Location = New System.Drawing.Point(127, 119)
        Me.cbVideo.Name = "cbVideo"
        Me.cbVideo.Size = New System.Drawing.Size(91, 19)
        Me.cbVideo.TabIndex = 8
        Me.cbVideo.Text = "Video Mode"
        Me.cbVideo.UseVisualStyleBackColor = True
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(244, 207)
        Me.Controls.Add(Me.cbVideo)
        Me.Controls.Add(Me.llPosition)
        Me.Controls.Add(Me.cbPosition)
        Me.Controls.Add(Me.bRestoreOrb)
        Me.Controls.Add(Me.cbStartup)
        Me.Controls.Add(Me.bApply)
        Me.Controls.Add(Me.llStyle)
        Me.Controls.Add(Me.cbStyle)
        Me.Controls.Add(Me.pDev)
        Me.Controls.Add(Me.pbOrb)
        Me.Controls.Add(Me.bSelectOrb)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(250, 300)
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Windows 7 Start Button Animator"
        Me.TopMost = True
        CType(Me.pbOrb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pDev.ResumeLayout(False)
        Me.pDev.PerformLayout()
        CType(Me.pbDev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents oFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bSelectOrb As System.Windows.Forms.Button
    Friend WithEvents pbOrb As System.Windows.Forms.PictureBox
    Friend WithEvents pDev As System.Windows.Forms.Panel
    Friend WithEvents lllDev As System.Windows.Forms.LinkLabel
    Friend WithEvents llDev As System.Windows.Forms.Label
    Friend WithEvents pbDev As System.Windows.Forms.PictureBox
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents cbStyle As System.Windows.Forms.ComboBox
    Friend WithEvents llStyle As System.Windows.Forms.Label
    Friend WithEvents bApply As System.Windows.Forms.Button
    Friend WithEvents cbStartup As System.Windows.Forms.CheckBox
    Friend WithEvents bRestoreOrb As System.Windows.Forms.Button
    Friend WithEvents llPosition As System.Windows.Forms.Label
    Friend WithEvents cbPosition As System.Windows.Forms.ComboBox
    Friend WithEvents cbVideo As System.Windows.Forms.CheckBox
End Class

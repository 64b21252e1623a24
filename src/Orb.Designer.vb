<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Orb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Orb))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.pbOrb = New System.Windows.Forms.PictureBox()
        CType(Me.pbOrb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Enabled = True
        Me.Timer.Interval = 10
        '
        'TrayIcon
        '
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "Windows 7 Start Button Animator"
        Me.TrayIcon.Visible = True
        '
        'pbOrb
        '
        Me.pbOrb.BackColor = System.Drawing.Color.Transparent
        Me.pbOrb.Image = Global.W7SBA.My.Resources.Resources._default
        Me.pbOrb.Location = New System.Drawing.Point(0, 0)
        Me.pbOrb.Name = "pbOrb"
        Me.pbOrb.Size = New System.Drawing.Size(54, 54)
        Me.pbOrb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbOrb.TabIndex = 0
        Me.pbOrb.TabStop = False
        '
        'Orb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Purple
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ClientSize = New System.Drawing.Size(54, 54)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbOrb)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Orb"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Orb"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Purple
        CType(Me.pbOrb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbOrb As System.Windows.Forms.PictureBox
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon

End Class

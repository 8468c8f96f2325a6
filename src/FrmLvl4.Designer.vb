<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLvl4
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLvl4))
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.PPShot2 = New System.Windows.Forms.PictureBox()
        Me.PPShot1 = New System.Windows.Forms.PictureBox()
        Me.Power = New System.Windows.Forms.PictureBox()
        Me.Ally = New System.Windows.Forms.PictureBox()
        Me.AShot = New System.Windows.Forms.PictureBox()
        Me.PShot = New System.Windows.Forms.PictureBox()
        Me.Shooter = New System.Windows.Forms.PictureBox()
        CType(Me.PPShot2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PPShot1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Power, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ally, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimerMain
        '
        Me.TimerMain.Enabled = True
        Me.TimerMain.Interval = 1
        '
        'PPShot2
        '
        Me.PPShot2.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.PPShot2.Location = New System.Drawing.Point(436, 391)
        Me.PPShot2.Name = "PPShot2"
        Me.PPShot2.Size = New System.Drawing.Size(10, 20)
        Me.PPShot2.TabIndex = 11
        Me.PPShot2.TabStop = False
        '
        'PPShot1
        '
        Me.PPShot1.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.PPShot1.Location = New System.Drawing.Point(420, 391)
        Me.PPShot1.Name = "PPShot1"
        Me.PPShot1.Size = New System.Drawing.Size(10, 20)
        Me.PPShot1.TabIndex = 10
        Me.PPShot1.TabStop = False
        '
        'Power
        '
        Me.Power.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Power.Image = My.Resources.Resources.powrup
        Me.Power.Location = New System.Drawing.Point(475, 257)
        Me.Power.Name = "Power"
        Me.Power.Size = New System.Drawing.Size(20, 35)
        Me.Power.TabIndex = 9
        Me.Power.TabStop = False
        '
        'Ally
        '
        Me.Ally.BackColor = System.Drawing.Color.DarkRed
        Me.Ally.Image = My.Resources.Resources.ally
        Me.Ally.Location = New System.Drawing.Point(574, 150)
        Me.Ally.Name = "Ally"
        Me.Ally.Size = New System.Drawing.Size(50, 50)
        Me.Ally.TabIndex = 8
        Me.Ally.TabStop = False
        '
        'AShot
        '
        Me.AShot.BackColor = System.Drawing.SystemColors.Info
        Me.AShot.Location = New System.Drawing.Point(69, 60)
        Me.AShot.Name = "AShot"
        Me.AShot.Size = New System.Drawing.Size(10, 20)
        Me.AShot.TabIndex = 7
        Me.AShot.TabStop = False
        '
        'PShot
        '
        Me.PShot.BackColor = System.Drawing.Color.Red
        Me.PShot.Location = New System.Drawing.Point(194, 160)
        Me.PShot.Name = "PShot"
        Me.PShot.Size = New System.Drawing.Size(10, 20)
        Me.PShot.TabIndex = 6
        Me.PShot.TabStop = False
        '
        'Shooter
        '
        Me.Shooter.BackColor = System.Drawing.Color.Transparent
        Me.Shooter.Image = My.Resources.Resources.shooter
        Me.Shooter.Location = New System.Drawing.Point(97, 391)
        Me.Shooter.Name = "Shooter"
        Me.Shooter.Size = New System.Drawing.Size(50, 50)
        Me.Shooter.TabIndex = 5
        Me.Shooter.TabStop = False
        '
        'FrmLvl4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(624, 442)
        Me.Controls.Add(Me.PPShot2)
        Me.Controls.Add(Me.PPShot1)
        Me.Controls.Add(Me.Power)
        Me.Controls.Add(Me.Ally)
        Me.Controls.Add(Me.AShot)
        Me.Controls.Add(Me.PShot)
        Me.Controls.Add(Me.Shooter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLvl4"
        Me.Text = "SPACE RAIDERS"
        CType(Me.PPShot2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPShot1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Power, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ally, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
    Friend WithEvents Ally As System.Windows.Forms.PictureBox
    Friend WithEvents AShot As System.Windows.Forms.PictureBox
    Friend WithEvents PShot As System.Windows.Forms.PictureBox
    Friend WithEvents Shooter As System.Windows.Forms.PictureBox
    Friend WithEvents Power As System.Windows.Forms.PictureBox
    Friend WithEvents PPShot1 As System.Windows.Forms.PictureBox
    Friend WithEvents PPShot2 As System.Windows.Forms.PictureBox
End Class

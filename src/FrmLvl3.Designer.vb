<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLvl3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLvl3))
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.Shooter = New System.Windows.Forms.PictureBox()
        Me.PShot = New System.Windows.Forms.PictureBox()
        Me.Ally = New System.Windows.Forms.PictureBox()
        Me.AShot = New System.Windows.Forms.PictureBox()
        Me.alShot = New System.Windows.Forms.PictureBox()
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ally, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alShot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimerMain
        '
        Me.TimerMain.Enabled = True
        Me.TimerMain.Interval = 1
        '
        'Shooter
        '
        Me.Shooter.BackColor = System.Drawing.Color.Transparent
        Me.Shooter.Image = My.Resources.Resources.shooter
        Me.Shooter.Location = New System.Drawing.Point(249, 398)
        Me.Shooter.Name = "Shooter"
        Me.Shooter.Size = New System.Drawing.Size(50, 50)
        Me.Shooter.TabIndex = 5
        Me.Shooter.TabStop = False
        '
        'PShot
        '
        Me.PShot.BackColor = System.Drawing.Color.Red
        Me.PShot.Location = New System.Drawing.Point(249, 80)
        Me.PShot.Name = "PShot"
        Me.PShot.Size = New System.Drawing.Size(10, 20)
        Me.PShot.TabIndex = 4
        Me.PShot.TabStop = False
        '
        'Ally
        '
        Me.Ally.BackColor = System.Drawing.Color.Red
        Me.Ally.BackgroundImage = CType(resources.GetObject("Ally.BackgroundImage"), System.Drawing.Image)
        Me.Ally.Location = New System.Drawing.Point(576, 211)
        Me.Ally.Name = "Ally"
        Me.Ally.Size = New System.Drawing.Size(50, 50)
        Me.Ally.TabIndex = 7
        Me.Ally.TabStop = False
        '
        'AShot
        '
        Me.AShot.BackColor = System.Drawing.Color.DarkSlateGray
        Me.AShot.BackgroundImage = CType(resources.GetObject("AShot.BackgroundImage"), System.Drawing.Image)
        Me.AShot.Location = New System.Drawing.Point(-215, 67)
        Me.AShot.Name = "AShot"
        Me.AShot.Size = New System.Drawing.Size(10, 20)
        Me.AShot.TabIndex = 6
        Me.AShot.TabStop = False
        '
        'alShot
        '
        Me.alShot.BackColor = System.Drawing.SystemColors.Info
        Me.alShot.Location = New System.Drawing.Point(137, 120)
        Me.alShot.Name = "alShot"
        Me.alShot.Size = New System.Drawing.Size(10, 20)
        Me.alShot.TabIndex = 8
        Me.alShot.TabStop = False
        '
        'FrmLvl3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(624, 448)
        Me.Controls.Add(Me.alShot)
        Me.Controls.Add(Me.Ally)
        Me.Controls.Add(Me.AShot)
        Me.Controls.Add(Me.Shooter)
        Me.Controls.Add(Me.PShot)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLvl3"
        Me.Text = "SPACE RAIDERS"
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ally, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alShot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
    Friend WithEvents Shooter As System.Windows.Forms.PictureBox
    Friend WithEvents PShot As System.Windows.Forms.PictureBox
    Friend WithEvents Ally As System.Windows.Forms.PictureBox
    Friend WithEvents AShot As System.Windows.Forms.PictureBox
    Friend WithEvents alShot As System.Windows.Forms.PictureBox

End Class

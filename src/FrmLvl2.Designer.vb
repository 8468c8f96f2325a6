<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLvl2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLvl2))
        Me.Shooter = New System.Windows.Forms.PictureBox()
        Me.PShot = New System.Windows.Forms.PictureBox()
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.AShot = New System.Windows.Forms.PictureBox()
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AShot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Shooter
        '
        Me.Shooter.BackColor = System.Drawing.Color.Transparent
        Me.Shooter.Image = My.Resources.shooter
        Me.Shooter.Location = New System.Drawing.Point(200, 398)
        Me.Shooter.Name = "Shooter"
        Me.Shooter.Size = New System.Drawing.Size(50, 50)
        Me.Shooter.TabIndex = 7
        Me.Shooter.TabStop = False
        '
        'PShot
        '
        Me.PShot.BackColor = System.Drawing.Color.Red
        Me.PShot.Location = New System.Drawing.Point(218, 40)
        Me.PShot.Name = "PShot"
        Me.PShot.Size = New System.Drawing.Size(10, 20)
        Me.PShot.TabIndex = 6
        Me.PShot.TabStop = False
        '
        'TimerMain
        '
        Me.TimerMain.Enabled = True
        Me.TimerMain.Interval = 1
        '
        'AShot
        '
        Me.AShot.BackColor = System.Drawing.SystemColors.Info
        Me.AShot.Location = New System.Drawing.Point(137, 120)
        Me.AShot.Name = "AShot"
        Me.AShot.Size = New System.Drawing.Size(10, 20)
        Me.AShot.TabIndex = 8
        Me.AShot.TabStop = False
        '
        'FrmLvl2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(624, 448)
        Me.Controls.Add(Me.AShot)
        Me.Controls.Add(Me.Shooter)
        Me.Controls.Add(Me.PShot)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLvl2"
        Me.Text = "SPACE RAIDERS"
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AShot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Shooter As System.Windows.Forms.PictureBox
    Friend WithEvents PShot As System.Windows.Forms.PictureBox
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
    Friend WithEvents AShot As System.Windows.Forms.PictureBox

End Class

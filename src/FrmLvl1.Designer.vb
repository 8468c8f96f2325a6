<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLvl1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLvl1))
        Me.Shooter = New System.Windows.Forms.PictureBox()
        Me.Shot = New System.Windows.Forms.PictureBox()
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Shooter
        '
        Me.Shooter.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Shooter.Image = My.Resources.Resources.shooter
        Me.Shooter.Location = New System.Drawing.Point(189, 396)
        Me.Shooter.Name = "Shooter"
        Me.Shooter.Size = New System.Drawing.Size(50, 50)
        Me.Shooter.TabIndex = 7
        Me.Shooter.TabStop = False
        '
        'Shot
        '
        Me.Shot.BackColor = System.Drawing.Color.Red
        Me.Shot.Location = New System.Drawing.Point(218, 40)
        Me.Shot.Name = "Shot"
        Me.Shot.Size = New System.Drawing.Size(10, 20)
        Me.Shot.TabIndex = 6
        Me.Shot.TabStop = False
        '
        'TimerMain
        '
        Me.TimerMain.Enabled = True
        Me.TimerMain.Interval = 1
        '
        'FrmLvl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(624, 448)
        Me.Controls.Add(Me.Shooter)
        Me.Controls.Add(Me.Shot)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLvl1"
        Me.Text = "SPACE RAIDERS"
        CType(Me.Shooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Shooter As System.Windows.Forms.PictureBox
    Friend WithEvents Shot As System.Windows.Forms.PictureBox
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
End Class

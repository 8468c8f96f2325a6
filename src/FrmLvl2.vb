Public Class FrmLvl2
    ''' <summary>
    ''' Movement speeds in pixels per tick: playerS for the shooter, SpeedAShot and SpeedPShot for
    ''' the two shots, SpeedAlien sideways and alienDown for the drop at each edge.
    ''' </summary>
    Private ShotMissed, playerS, SpeedAShot, SpeedPShot, SpeedAlien, alienDown As Integer
    Private SR, SL As Boolean
    Private Const NumAlien = 15
    ''' <summary>
    ''' Arrays declared with NumAlien have indices 0 to 15, and every loop runs 1 to NumAlien, so
    ''' slot 0 stays unused.
    ''' </summary>
    Private ARight(NumAlien) As Boolean
    Private Alien(NumAlien) As PictureBox
    ''' <summary>
    ''' x is a form field that the For loops reuse as their counter, so setting it to NumAlien
    ''' inside a loop ends that loop after the current pass.
    ''' </summary>
    Dim x, Killed As Integer
    Dim PlScore As Double
    Dim FScore As String
    Dim y As Integer
    Dim Paused As Boolean
    Dim loss As Boolean
    ''' <summary>
    ''' The order matters: CheckHitToPlayer only sets loss, and CheckGameOverAsHit, run later in the
    ''' same tick, ends the game on that flag.
    ''' </summary>
    Private Sub TimerMain_Tick(sender As Object, e As EventArgs) Handles TimerMain.Tick
        MoveShooter()
        PFireShot()
        AFireShot()
        MoveAlien()
        CheckHitToAlien()
        CheckHitToPlayer()
        CheckGameOverAsHit()
        Randomize()
    End Sub
    Private Sub FormMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' SR and SL are kept mutually exclusive, so the most recent arrow key decides the
        ' direction.
        If e.KeyValue = Keys.Right Then
            SR = True
            SL = False
        End If
        If e.KeyValue = Keys.Left Then
            SL = True
            SR = False
        End If
        ' Only one player shot exists at a time, so Space is ignored while PShot is still in
        ' flight.
        If e.KeyValue = Keys.Space And PShot.Visible = False Then
            My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
            PShot.Top = Shooter.Top
            ' Centres the shot over the shooter; for example, Left 100, Width 60 and shot width 6
            ' give 100 + 30 - 3 = 127.
            PShot.Left = Shooter.Left + Shooter.Width / 2 - PShot.Width / 2
            PShot.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Handles KeyDown, so an alien shot can only be launched while a key is pressed. The first
    ''' visible alien in index order takes it, and AShot then stays visible, which blocks every
    ''' other alien.
    ''' </summary>
    Private Sub AlienShot(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        For x As Integer = 1 To NumAlien
            If Rnd() <= 30 And Alien(x).Visible = True And AShot.Visible = False Then
                My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
                AShot.Top = Alien(x).Top
                AShot.Left = Alien(x).Left + Alien(x).Width / 2 - AShot.Width / 2
                AShot.Visible = True
            End If
        Next

    End Sub


    Private Sub MoveShooter()
        ' The shooter stops at either client edge instead of being clamped, so it may overshoot by
        ' up to playerS pixels.
        If SR = True And Shooter.Left + Shooter.Width < ClientRectangle.Width Then
            Shooter.Left += playerS

        ElseIf SL = True And Shooter.Left > ClientRectangle.Left Then
            Shooter.Left -= playerS

        End If

    End Sub
    ''' <summary>
    ''' Releasing one arrow clears only its own flag, so holding the other arrow does not restart
    ''' movement until it is pressed again.
    ''' </summary>
    Private Sub FormMain_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyValue = Keys.Right Then
            SR = False
        End If
        If e.KeyValue = Keys.Left Then
            SL = False
        End If
    End Sub

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The aliens must be created before LoadSettings positions them.
        LoadAlien()
        LoadSettings()
    End Sub
    Private Sub LoadSettings()
        Paused = False
        SpeedPShot = 9
        SpeedAShot = 5
        playerS = 9
        PShot.Visible = False
        AShot.Visible = False
        loss = False
        PlScore = 0
        ShotMissed = 0
        Shooter.Visible = True
        For x = 1 To NumAlien
            ARight(x) = True
            ' Each alien sits 60 pixels further left, off screen: alien 1 at -60 and alien 15 at
            ' -900. With a width of 50, this leaves a 10 pixel gap as they march in.
            Alien(x).Left = -54 * x - x * 6
            Alien(x).Top = 0
            Alien(x).Visible = True
        Next
        SpeedAlien = 6
        alienDown = 50
        Killed = 0
        SR = False
        SL = False
        My.Computer.Audio.Play(My.Resources.Intro, AudioPlayMode.Background)
        TimerMain.Enabled = True
    End Sub
    Private Sub PFireShot()
        If PShot.Visible = True Then
            PShot.Top -= SpeedPShot
        End If
        ' A shot whose bottom passes the top edge counts as a miss, which lowers the final score
        ' by 25.
        If PShot.Top + PShot.Height < ClientRectangle.Top And PShot.Visible = True Then
            PShot.Visible = False
            ShotMissed += 1
        End If
    End Sub
    Private Sub AFireShot()
        If AShot.Visible = True Then
            AShot.Top += SpeedAShot
        End If
        If AShot.Top + AShot.Height > ClientRectangle.Bottom Then
            AShot.Visible = False
        End If
    End Sub

    Private Sub MoveAlien()
        ' Each alien reverses on its own when it crosses an edge and drops alienDown (50) pixels.
        ' Because of the 60 pixel spacing, they reach the edges one after another.
        For x = 1 To NumAlien
            If ARight(x) = True Then
                Alien(x).Left += SpeedAlien
            Else
                Alien(x).Left -= SpeedAlien
            End If
            If Alien(x).Left + Alien(x).Width > ClientRectangle.Width And ARight(x) = True Then
                ARight(x) = False
                Alien(x).Top += alienDown
            End If

            If Alien(x).Left < ClientRectangle.Left And ARight(x) = False Then
                ARight(x) = True
                Alien(x).Top += alienDown
            End If

        Next
    End Sub
    Private Sub CheckGameOverAsHit()
        For x = 1 To NumAlien
            ' And binds tighter than Or, so this reads as (alien reached the shooter's row and is
            ' visible) Or loss. Either one ends the game.
            If Alien(x).Top + Alien(x).Height >= Shooter.Top And Alien(x).Visible = True Or loss = True Then
                TimerMain.Enabled = False
                For Y As Integer = 1 To 5
                    Shooter.Visible = False
                Next
                For Y As Integer = 1 To 5
                    Shooter.Visible = True
                Next
                x = NumAlien
                My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
                MsgBox("Game Over - Earth Invaded")
                PlayAgain()
            End If
        Next
    End Sub

    Private Sub CheckGameOver()
        For x = 1 To NumAlien
            If Alien(x).Top + Alien(x).Height >= Shooter.Top And Alien(x).Visible = True Then
                TimerMain.Enabled = False
                x = NumAlien
                My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
                MsgBox("Game Over - Earth Invaded")
                PlayAgain()
            End If
        Next
        ' Winning is checked only here, when Killed reaches 15 after a hit.
        If Killed = NumAlien Then
            TimerMain.Enabled = False
            My.Computer.Audio.Play(My.Resources.Win, AudioPlayMode.Background)
            Nextlvl()
        End If
    End Sub

    Private Sub CheckHitToAlien()
        For x = 1 To NumAlien
            ' This is an inclusive overlap test of the two bounding boxes. Hidden aliens and a
            ' hidden shot never match.
            If PShot.Top + PShot.Height >= Alien(x).Top And PShot.Top <= Alien(x).Top + Alien(x).Height And PShot.Left + PShot.Width >= Alien(x).Left And PShot.Left <= Alien(x).Left + Alien(x).Width And PShot.Visible = True And Alien(x).Visible = True Then
                Alien(x).Visible = False
                My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
                PShot.Visible = False
                Killed += 1
                CheckGameOver()
            End If
        Next
    End Sub

    Private Sub CheckHitToPlayer()
        ' The test uses the same inclusive box overlap as the alien test. Hiding the shooter also
        ' stops this from firing a second time.
        If AShot.Top + AShot.Height >= Shooter.Top And AShot.Top <= Shooter.Top + Shooter.Height And AShot.Left + AShot.Width >= Shooter.Left And AShot.Left <= Shooter.Left + Shooter.Width And AShot.Visible = True And Shooter.Visible = True Then
            loss = True
            My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
            AShot.Visible = False
            Shooter.Visible = False
            CheckGameOver()
        End If
    End Sub

    Private Sub LoadAlien()
        For x = 1 To NumAlien
            ' The aliens are created in code and added to Controls with no position set;
            ' LoadSettings places them.
            Alien(x) = New PictureBox
            Alien(x).Image = My.Resources.Alien
            Alien(x).Width = 50
            Alien(x).Height = 50
            Alien(x).BackColor = Color.Transparent
            Me.Controls.Add(Alien(x))
        Next
    End Sub
    Private Sub FormMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' P in either case toggles the main timer, so every movement and check freezes while
        ' paused.
        If e.KeyChar = "P" Or e.KeyChar = "p" Then
            If Paused = True Then
                TimerMain.Enabled = True
                Paused = False
            Else
                TimerMain.Enabled = False
                Paused = True
            End If
        End If
    End Sub
    Private Sub FinalScore()
        ' For example, 15 kills and 4 misses give 1500 - 100 = 1400. Misses alone can make the
        ' score negative.
        PlScore = Killed * 100 - ShotMissed * 25
        FScore = PlScore
    End Sub
    Private Sub dAppear()
        PShot.Visible = False
        AShot.Visible = False
        Shooter.Visible = False
        For x = 1 To NumAlien
            Alien(x).Visible = False
        Next
    End Sub
    ''' <summary>
    ''' The Yes branch returns to the first level form, and both branches close this form.
    ''' </summary>
    Private Sub PlayAgain()
        FinalScore()
        Dim PA As MsgBoxResult
        PA = MsgBox("Your score is " & FScore & ", Play Again?", MsgBoxStyle.YesNo)
        dAppear()
        If PA = MsgBoxResult.Yes Then
            FrmLvl1.Show()
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Nextlvl()
        FinalScore()
        Dim nl As MsgBoxResult
        ' Yes opens the third level, while No closes this form and shows Start.
        nl = MsgBox("Your score is " & FScore & ",  Play Next Level?", MsgBoxStyle.YesNo)
        If nl = MsgBoxResult.Yes Then
            FrmLvl3.Show()
            Me.Close()
        Else
            Me.Close()
            Start.Show()
        End If
    End Sub
End Class

''' <summary>
''' Runs one level of a fixed-shooter game in which a timer tick drives everything. TimerMain_Tick
''' moves the player's shots, the shooter, the alien shot, the ally and fifteen aliens, then runs
''' the collision and end-of-game checks in a fixed order. Key handlers only set direction flags,
''' fire shots or pause. The methods share state through form fields such as GotPower, Killed,
''' ShotMissed, loss and the loop counter x. LoadAlien must run before LoadSettings, which positions
''' the aliens it creates. Every ending shows the score and then opens another form or closes this
''' one.
''' </summary>
Public Class FrmLvl4
    ''' <summary>
    ''' Limits power-ups to two per game; it is set to 2 in LoadSettings and lowered each time Boost
    ''' shows the power item.
    ''' </summary>
    Dim pshown As Integer
    Dim SR, SL As Boolean

    ''' <summary>
    ''' Pixels the shooter moves per tick while an arrow key is held.
    ''' </summary>
    Dim playerS As Integer

    Dim SpeedAShot As Integer
    Dim ShotMissed As Integer
    Dim SpeedPShot As Integer

    Dim SpeedAlien As Integer
    ''' <summary>
    ''' Pixels an alien drops each time it turns at a side of the form.
    ''' </summary>
    Dim alienDown As Integer

    Const NumAlien = 15
    ''' <summary>
    ''' Both arrays hold indexes 0 to 15, but only 1 to 15 are filled and used, so element 0 stays
    ''' empty.
    ''' </summary>
    Dim ARight(NumAlien) As Boolean
    Dim Alien(NumAlien) As PictureBox

    ''' <summary>
    ''' The field x is the loop counter for several methods, so setting it inside a loop also
    ''' affects whichever loop is using it.
    ''' </summary>
    Dim x, rno As Integer
    ''' <summary>
    ''' While this is True, the tick moves the two power shots instead of the regular shot.
    ''' </summary>
    Dim GotPower As Boolean

    Dim Killed As Integer
    Dim y As Integer
    Dim SpeedAlly As Integer

    Dim Paused As Boolean
    ''' <summary>
    ''' Set by CheckHitToPlayer and acted on later in the same tick by
    ''' CheckGameOverAsHitByAlienShot.
    ''' </summary>
    Dim loss As Boolean
    Dim rnoForPower As Integer

    Dim PlScore As Double
    Dim FScore As String

    ''' <summary>
    ''' Shots and ships move before any collision test, so each check sees positions from this tick.
    ''' Randomize reseeds Rnd on every tick.
    ''' </summary>
    Private Sub TimerMain_Tick(sender As Object, e As EventArgs) Handles TimerMain.Tick
        If GotPower = True Then
            PowerEnabled()
            PowerShotHitCheck()
            PShot.Visible = False
        Else
            PFireShot()
        End If
        MoveShooter()
        AlienShot()
        MoveAlly()
        Boost()

        checkpowerup()

        AFireShot()
        MoveAlien()
        CheckHitToAlien()
        CheckHitToPlayer()
        CheckGameOverAsHitToAlly()
        CheckGameOverAsHitByAlienShot()
        Randomize()
    End Sub

    Private Sub FormMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Pressing one arrow clears the other, so the ship follows the last arrow pressed.
        If e.KeyValue = Keys.Right Then
            SR = True
            SL = False
        End If
        If e.KeyValue = Keys.Left Then
            SL = True
            SR = False
        End If
        ' Only one regular shot can be in flight at a time. It is centred on the shooter: with
        ' Left 100, width 50 and shot width 10, the shot's Left is 100 + 25 - 5 = 120.
        If e.KeyValue = Keys.Space And PShot.Visible = False Then
            My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
            PShot.Top = Shooter.Top
            PShot.Left = Shooter.Left + Shooter.Width / 2 - PShot.Width / 2
            PShot.Visible = True
        End If

        If GotPower = True Then
            ' With the power-up, one Space press can also make PShot visible, but the tick hides
            ' PShot while GotPower holds. The power shots sit at the shooter's edges: with Left
            ' 100, width 50 and shot width 10, they start at 105 and 145.
            If e.KeyValue = Keys.Space And PPShot2.Visible = False And PPShot1.Visible = False Then

                My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)

                PPShot1.Top = Shooter.Top
                PPShot1.Left = Shooter.Left + PPShot1.Width / 2
                PPShot1.Visible = True

                PPShot2.Top = Shooter.Top
                PPShot2.Left = Shooter.Left + Shooter.Width - PPShot2.Width / 2
                PPShot2.Visible = True
            End If
        End If


    End Sub

    Private Sub AlienShot()
        ' There is only one alien shot, so the first visible alien in index order that passes the
        ' roll fires it, and later aliens are skipped. Rnd()*50+1 falls in 1 to 51, so each roll
        ' passes about 78% of the time.
        For i = 1 To NumAlien
            If Rnd() * 50 + 1 <= 40 And Alien(i).Visible = True And AShot.Visible = False Then
                My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
                AShot.Top = Alien(i).Top
                AShot.Left = Alien(i).Left + Alien(i).Width / 2 - AShot.Width / 2
                AShot.Visible = True
            End If
        Next

        ' Storing the result in an Integer rounds it to 1 to 1001. The ally appears on three
        ' particular values or while exactly 13 aliens have been killed.
        rno = Rnd() * 1000 + 1
        If (rno = 51 Or rno = 640 Or rno = 5 Or Killed = 13) And Ally.Visible = False Then
            Ally.Visible = True
        End If

    End Sub

    Private Sub Boost()
        ' The roll rounds to 1 to 501. The power item appears on one value or at 13 kills, and
        ' only while pshown allows it.
        rnoForPower = Rnd() * 500 + 1
        If (rnoForPower = 5 Or Killed = 13) And Power.Visible = False And pshown >= 1 Then
            pshown = pshown - 1
            Power.Visible = True
        End If
    End Sub

    Private Sub checkpowerup()
        ' The overlap test uses inclusive edges, so touching rectangles count as a hit. The
        ' power-up is collected by shooting it with the regular shot.
        If PShot.Top + PShot.Height >= Power.Top And PShot.Top <= Power.Top + Power.Height And
           PShot.Left + PShot.Width >= Power.Left And PShot.Left <= Power.Left + Power.Width And
           PShot.Visible = True And Power.Visible = True Then
            Power.Visible = False
            PShot.Visible = False
            GotPower = True

            ' Resetting Top matters because PowerEnabled clears GotPower whenever a power shot
            ' lies above the form, even a hidden one left there by an earlier flight.
            PPShot1.Top = Shooter.Top
            PPShot1.Left = Shooter.Left + PPShot1.Width / 2

            PPShot2.Top = Shooter.Top
            PPShot2.Left = Shooter.Left + Shooter.Width - PPShot2.Width / 2
        End If

    End Sub

    ''' <summary>
    ''' Either power shot leaving the top ends the power-up, even if the other shot is still in
    ''' flight.
    ''' </summary>
    Private Sub PowerEnabled()

        If PPShot1.Visible = True Then
            PPShot1.Top = PPShot1.Top - SpeedPShot
        End If
        If PPShot1.Top + PPShot1.Height < Me.ClientRectangle.Top Then
            PPShot1.Visible = False
            GotPower = False
        End If

        If PPShot2.Visible = True Then
            PPShot2.Top = PPShot2.Top - SpeedPShot
        End If
        If PPShot2.Top + PPShot2.Height < Me.ClientRectangle.Top Then
            PPShot2.Visible = False
            GotPower = False
        End If

    End Sub

    ''' <summary>
    ''' A hit by either power shot kills that alien and ends the power-up. The block at the end then
    ''' hides both shots, so one hit cancels the other shot.
    ''' </summary>
    Private Sub PowerShotHitCheck()
        For x = 1 To NumAlien
            If PPShot1.Top + PPShot1.Height >= Alien(x).Top And PPShot1.Top <= Alien(x).Top + Alien(x).Height And
               PPShot1.Left + PPShot1.Width >= Alien(x).Left And PPShot1.Left <= Alien(x).Left + Alien(x).Width And
               PPShot1.Visible = True And Alien(x).Visible = True Then
                Alien(x).Visible = False
                My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
                PPShot1.Visible = False
                GotPower = False
                Killed = Killed + 1
                CheckGameOver()
            End If
        Next

        For x = 1 To NumAlien
            If PPShot2.Top + PPShot2.Height >= Alien(x).Top And PPShot2.Top <= Alien(x).Top + Alien(x).Height And
          PPShot2.Left + PPShot2.Width >= Alien(x).Left And PPShot2.Left <= Alien(x).Left + Alien(x).Width And
          PPShot2.Visible = True And Alien(x).Visible = True Then
                GotPower = False
                Alien(x).Visible = False
                My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
                PPShot2.Visible = False
                Killed = Killed + 1
                CheckGameOver()
                GotPower = False
            End If
        Next
        If GotPower = False Then
            PPShot1.Visible = False
            PPShot2.Visible = False
        End If

    End Sub

    Private Sub MoveAlly()

        If Ally.Visible = True Then
            Ally.Left = Ally.Left - SpeedAlly
        End If

        ' The ally is hidden once its centre passes the left edge, and goes back 574 px to the
        ' right, at its own height, for its next crossing.
        If Ally.Left + Ally.Width / 2 < Me.ClientRectangle.Left Then
            Dim point As Point
            point = Ally.Location
            point.Offset(574, 190)
            Ally.Left = point.X
            Ally.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The bounds are tested before the move, so the shooter can pass an edge by up to playerS - 1
    ''' pixels. For example, with a client width of 600 and the right edge at 595, the next step
    ''' takes it to 605.
    ''' </summary>
    Private Sub MoveShooter()
        If SR And Shooter.Left + Shooter.Width < Me.ClientRectangle.Width Then
            Shooter.Left = Shooter.Left + playerS
        ElseIf SL And Shooter.Left > Me.ClientRectangle.Left Then
            Shooter.Left = Shooter.Left - playerS
        End If

    End Sub

    Private Sub FormMain_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyValue = Keys.Right Then
            SR = False
        End If
        If e.KeyValue = Keys.Left Then

            SL = False
        End If
    End Sub

    ''' <summary>
    ''' LoadAlien runs first because LoadSettings sets positions on the PictureBoxes that LoadAlien
    ''' creates.
    ''' </summary>
    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadAlien()
        LoadSettings()
    End Sub

    Private Sub LoadSettings()

        Paused = False
        SpeedPShot = 9
        SpeedAShot = 5
        playerS = 10
        SpeedAlly = 5
        PShot.Visible = False
        AShot.Visible = False
        loss = False
        Shooter.Visible = True
        Ally.Visible = False
        Power.Visible = False
        PPShot1.Visible = False
        PPShot2.Visible = False
        pshown = 2

        'Position The Alien Today 
        For x = 1 To NumAlien
            ARight(x) = True
            ' The aliens start in a row off the left edge, 60 px apart (50 wide plus a 10 px gap):
            ' x = 1 starts at -60 and x = 15 at -900. Moving right at 6 px per tick, they enter
            ' one after another.
            Alien(x).Left = -54 * x - x * 6
            Alien(x).Top = 0
            Alien(x).Visible = True

        Next
        PPShot1.Top = Shooter.Top
        PPShot1.Left = Shooter.Left + PPShot1.Width / 2

        PPShot2.Top = Shooter.Top
        PPShot2.Left = Shooter.Left + Shooter.Width - PPShot2.Width / 2
        PlScore = 0
        ShotMissed = 0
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
            PShot.Top = PShot.Top - SpeedPShot
        End If

        ' Only regular shots that leave the top count as misses, and each miss costs 25 points in
        ' FinalScore.
        If PShot.Top + PShot.Height < Me.ClientRectangle.Top And PShot.Visible = True Then
            ShotMissed = ShotMissed + 1

            PShot.Visible = False
        End If
    End Sub

    Private Sub AFireShot()
        If AShot.Visible = True Then
            AShot.Top = AShot.Top + SpeedAShot
        End If

        If AShot.Top + AShot.Height > Me.ClientRectangle.Bottom Then

            AShot.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each alien turns and drops on its own. The left-edge test also requires ARight to be False,
    ''' so aliens that start off screen moving right are not bounced back.
    ''' </summary>
    Private Sub MoveAlien()
        For x = 1 To NumAlien
            If ARight(x) = True Then
                Alien(x).Left = Alien(x).Left + SpeedAlien
            Else
                Alien(x).Left = Alien(x).Left - SpeedAlien

            End If

            If Alien(x).Left + Alien(x).Width > Me.ClientRectangle.Width And ARight(x) = True Then
                ARight(x) = False
                Alien(x).Top = Alien(x).Top + alienDown
            End If

            If Alien(x).Left < Me.ClientRectangle.Left And ARight(x) = False Then
                ARight(x) = True
                Alien(x).Top = Alien(x).Top + alienDown
            End If
        Next

    End Sub


    Private Sub CheckGameOverAsHitByAlienShot()
        For x = 1 To NumAlien
            ' And binds tighter than Or, so this reads as (an alien's bottom has reached the
            ' shooter AND the alien is visible) OR loss. Once loss is True, the first pass ends
            ' the game.
            If Alien(x).Top + Alien(x).Height >= Shooter.Top And Alien(x).Visible = True Or loss = True Then

                TimerMain.Enabled = False

                For count = 1 To 5
                    Shooter.Visible = False
                Next

                ' Setting x to NumAlien makes this the last pass, so the message appears once.
                x = NumAlien

                My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
                MsgBox("Game Over - Earth Invaded")
                PlayAgain()

            End If
        Next
    End Sub

    ''' <summary>
    ''' A regular shot touching the visible ally ends the game straight away and goes to the
    ''' play-again prompt.
    ''' </summary>
    Private Sub CheckGameOverAsHitToAlly()
        If PShot.Top + PShot.Height >= Ally.Top And PShot.Top <= Ally.Top + Ally.Height And
           PShot.Left + PShot.Width >= Ally.Left And PShot.Left <= Ally.Left + Ally.Width And
              PShot.Visible = True And Ally.Visible = True Then
            TimerMain.Enabled = False
            PlayAgain()

        End If

    End Sub

    ''' <summary>
    ''' Runs after each kill and each hit on the player. It ends the game if an alien has reached
    ''' the shooter, and calls Nextlvl once all 15 aliens are killed.
    ''' </summary>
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

        If Killed = NumAlien Then
            TimerMain.Enabled = False

            My.Computer.Audio.Play(My.Resources.Win, AudioPlayMode.Background)
            MsgBox("Earth Is Saved")
            Nextlvl()

        End If
    End Sub


    Private Sub CheckHitToAlien()
        For x = 1 To NumAlien
            If PShot.Top + PShot.Height >= Alien(x).Top And PShot.Top <= Alien(x).Top + Alien(x).Height And
               PShot.Left + PShot.Width >= Alien(x).Left And PShot.Left <= Alien(x).Left + Alien(x).Width And
               PShot.Visible = True And Alien(x).Visible = True Then
                Alien(x).Visible = False
                My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
                PShot.Visible = False
                Killed = Killed + 1
                CheckGameOver()
            End If
        Next
    End Sub

    Private Sub CheckHitToAlly()
        If PShot.Top + PShot.Height >= Ally.Top And PShot.Top <= Ally.Top + Ally.Height And
           PShot.Left + PShot.Width >= Ally.Left And PShot.Left <= Ally.Left + Ally.Width And
              PShot.Visible = True And Ally.Visible = True Then
            Ally.Visible = False
            My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
            PShot.Visible = False
            CheckGameOverAsHitToAlly()
        End If

    End Sub

    ''' <summary>
    ''' CheckGameOver here only tests invasion and victory; the hit itself ends the game through
    ''' loss in CheckGameOverAsHitByAlienShot later in the same tick.
    ''' </summary>
    Private Sub CheckHitToPlayer()
        If AShot.Top + AShot.Height >= Shooter.Top And AShot.Top <= Shooter.Top + Shooter.Height And
      AShot.Left + AShot.Width >= Shooter.Left And AShot.Left <= Shooter.Left + Shooter.Width And
         AShot.Visible = True And Shooter.Visible = True Then
            loss = True

            My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
            AShot.Visible = False
            CheckGameOver()
        End If

    End Sub

    ''' <summary>
    ''' Creates the 15 alien PictureBoxes, each 50 by 50, and adds them to the form so they are
    ''' drawn and can be moved.
    ''' </summary>
    Private Sub LoadAlien()
        For x = 1 To NumAlien
            Alien(x) = New PictureBox
            Alien(x).Image = My.Resources.Alien
            Alien(x).Width = 50
            Alien(x).Height = 50

            Alien(x).BackColor = Color.Transparent
            Me.Controls.Add(Alien(x))
        Next
    End Sub

    Private Sub FormMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Pausing only stops TimerMain; the key handlers still set flags while paused.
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

    ''' <summary>
    ''' Yes opens FrmLvl1 before this form closes, and No just closes it; any other result leaves
    ''' the form open with its timer stopped.
    ''' </summary>
    Private Sub PlayAgain()
        Dim PlAgnAns As MsgBoxResult

        FinalScore()

        PlAgnAns = MsgBox("Your score is " & FScore & ",Play Again?", MsgBoxStyle.YesNo)


        If PlAgnAns = MsgBoxResult.Yes Then
            FrmLvl1.Show()

            Me.Close()

        ElseIf PlAgnAns = MsgBoxResult.No Then
            Me.Close()


        End If
    End Sub

    ''' <summary>
    ''' Answering No falls through to PlayAgain, which shows the score again and asks a second
    ''' question.
    ''' </summary>
    Private Sub Nextlvl()
        Dim PlAgnAns As MsgBoxResult
        FinalScore()

        PlAgnAns = MsgBox("Your score is " & FScore & ",Play Next Level?", MsgBoxStyle.YesNo)


        If PlAgnAns = MsgBoxResult.Yes Then
            FrmLvl5.Show()
            Me.Close()

        ElseIf PlAgnAns = MsgBoxResult.No Then
            Me.PlayAgain()
        End If

    End Sub
    Private Sub FinalScore()
        ' For example, 15 kills and 4 misses give 1500 - 100 = 1400. The score can be negative, as
        ' with 0 kills and 2 misses giving -50.
        PlScore = (Killed * 100) - (ShotMissed * 25)
        FScore = CStr(PlScore)
    End Sub

End Class

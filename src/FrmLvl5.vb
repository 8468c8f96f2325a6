''' <summary>
''' Runs one level of a shooter game on a Windows Forms form, where a single timer tick moves the
''' shooter, its shot, the alien, the alien's shot, an ally ship and a power-up, then tests overlaps
''' and end conditions in a fixed order. Key handlers only set direction flags, launch shots or
''' pause; all motion happens in the tick. Shared fields carry state between steps: hit counts alien
''' hits and at set values brings in the ally, the power-up and the win, GotPower switches firing
''' from one shot to a two-shot volley, and loss passes a player hit on to a later game-over check.
''' Every ending stops the timer and goes through PlayAgain, which scores by missed shots. Load
''' builds the alien before LoadSettings starts the timer.
''' </summary>
Public Class FrmLvl5
    ''' <summary>
    ''' Power-ups left to show; LoadSettings sets 2 and Boost spends one per appearance, so no more
    ''' than two appear before LoadSettings runs again.
    ''' </summary>
    Dim pshown As Integer '<- how many times mine will shoot
    'Varibles
    Dim SR, SL As Boolean
    Dim playerS As Integer
    Dim SpeedAShot, ShotMissed As Integer
    Dim SpeedPShot As Integer
    Dim SpeedAlien As Integer
    Dim Alien As PictureBox 'dyn alien
    Const NumLIfe = 15
    Dim ARight As Boolean
    ''' <summary>
    ''' Set to NumLIfe by an invasion loss; LoadSettings uses it to place the alien.
    ''' </summary>
    Dim x As Integer
    Dim rno As Integer 'variable for random numbers
    Dim GotPower As Boolean
    ''' <summary>
    ''' Alien hits so far: 11 brings the ally, 13 the power-up and 14 the win.
    ''' </summary>
    Dim hit As Integer
    Dim y As Integer
    Dim SpeedAlly As Integer
    Dim Paused As Boolean
    Dim loss As Boolean
    Dim rnoForPower As Integer
    Dim PlScore As Double
    Dim FScore As String

    'All TICK EVENTS, CHECKS AND EVENT CLASES GO HERE
    Private Sub TimerMain_Tick(sender As Object, e As EventArgs) Handles TimerMain.Tick 'Timers
        ' While a power-up is held, only the two power shots move and PShot is kept hidden, so
        ' Space launches the pair instead of a single shot.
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
        ' Reseeds Rnd from the system timer at the end of every tick.
        Randomize()

    End Sub
    Private Sub FormMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown 'Shooter movement
        ' Each arrow clears the other's flag, so the latest arrow pressed sets the direction.
        If e.KeyValue = Keys.Right Then
            SR = True
            SL = False
        End If
        If e.KeyValue = Keys.Left Then
            SL = True
            SR = False
        End If
        ' The single shot starts at the shooter's top, centred: with Shooter.Left 100,
        ' Shooter.Width 60 and PShot.Width 10 it lands at 100 + 30 - 5 = 125.
        If e.KeyValue = Keys.Space And PShot.Visible = False Then
            My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
            PShot.Top = Shooter.Top
            PShot.Left = Shooter.Left + (Shooter.Width / 2) - (PShot.Width / 2)
            PShot.Visible = True
        End If

        If GotPower = True Then
            ' A new pair fires only when both power shots are gone; PPShot1 sits half its width in
            ' from the shooter's left edge and PPShot2 is centred on the right edge.
            If e.KeyValue = Keys.Space And PPShot2.Visible = False And PPShot1.Visible = False Then
                My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
                PPShot1.Top = Shooter.Top
                PPShot1.Left = Shooter.Left + (PPShot1.Width / 2)
                PPShot1.Visible = True
                PPShot2.Top = Shooter.Top
                PPShot2.Left = Shooter.Left + Shooter.Width - (PPShot2.Width / 2)
                PPShot2.Visible = True
            End If
        End If
    End Sub
    Private Sub AlienShot()
        ' Rnd() returns a value below 1, so this test holds on each call and the alien fires
        ' whenever it is visible and its shot is off screen.
        If Rnd() <= 40 And Alien.Visible = True And AShot.Visible = False Then 'rnd(n)>=x here n is range <- Alien shooting
            My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
            AShot.Top = Alien.Top
            AShot.Left = Alien.Left + Alien.Width / 2 - AShot.Width / 2
            AShot.Visible = True
        End If
        ' Assigning to an Integer rounds, giving 1 to 1001; any of the three listed values, or hit
        ' at 11, brings in a hidden ally.
        rno = Rnd() * 1000 + 1
        If (rno = 51 Or rno = 640 Or rno = 5 Or hit = 11) And Ally.Visible = False Then
            Ally.Visible = True
        End If
    End Sub
    'POWERUPS HERE
    Private Sub Boost()
        ' Gives 1 to 251 after rounding; a 5, or hit at 13, shows the power-up while pshown lasts.
        rnoForPower = Rnd() * 250 + 1
        If (rnoForPower = 5 Or hit = 13) And Power.Visible = False And pshown >= 1 Then
            pshown = pshown - 1
            Power.Visible = True
        End If
    End Sub
    Private Sub checkpowerup()
        ' Only the single shot can collect the power-up; the pair is placed at the shooter but
        ' stays hidden until Space fires it.
        If ((PShot.Top + PShot.Height >= Power.Top) And (PShot.Top <= Power.Top + Power.Height) And (PShot.Left + PShot.Width >= Power.Left) And (PShot.Left <= Power.Left + Power.Width)) And PShot.Visible = True And Power.Visible = True Then
            Power.Visible = False
            PShot.Visible = False
            GotPower = True
            PPShot1.Top = Shooter.Top
            PPShot1.Left = Shooter.Left + (PPShot1.Width / 2)
            PPShot2.Top = Shooter.Top
            PPShot2.Left = Shooter.Left + Shooter.Width - (PPShot2.Width / 2)
        End If
    End Sub
    Private Sub PowerEnabled()
        If PPShot1.Visible = True Then
            PPShot1.Top -= SpeedPShot
        End If
        ' Either shot leaving the top clears GotPower, and PowerShotHitCheck then hides the other,
        ' so one power-up lasts one volley.
        If (PPShot1.Top + PPShot1.Height) < Me.ClientRectangle.Top Then
            PPShot1.Visible = False
            GotPower = False
        End If

        If PPShot2.Visible = True Then
            PPShot2.Top -= SpeedPShot
        End If
        If (PPShot2.Top + PPShot2.Height) < Me.ClientRectangle.Top Then
            PPShot2.Visible = False
            GotPower = False
        End If
    End Sub
    Private Sub PowerShotHitCheck()
        ' Both shots are tested in the same call, so one volley can score two hits; clearing
        ' GotPower after any hit lets the last block hide the partner shot.
        If (PPShot1.Top + PPShot1.Height >= Alien.Top) And
            (PPShot1.Top <= Alien.Top + Alien.Height) And
            (PPShot1.Left + PPShot1.Width >= Alien.Left) And
            (PPShot1.Left <= Alien.Left + Alien.Width) And
            (PPShot1.Visible = True) And
            (Alien.Visible = True) Then

            ' The alien is hidden on the hit that brings hit to 14, where CheckGameOver declares
            ' the win, so the other shot of the volley cannot hit it again.
            If hit >= 13 Then Alien.Visible = False
            My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
            PPShot1.Visible = False
            GotPower = False
            hit += 1
            CheckGameOver()
        End If
        If (PPShot2.Top + PPShot2.Height >= Alien.Top) And
            (PPShot2.Top <= Alien.Top + Alien.Height) And
            (PPShot2.Left + PPShot2.Width >= Alien.Left) And
            (PPShot2.Left <= Alien.Left + Alien.Width) And
            (PPShot2.Visible = True) And
            (Alien.Visible = True) Then
            GotPower = False
            If hit >= 13 Then Alien.Visible = False
            My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
            PPShot2.Visible = False
            hit += 1
            CheckGameOver()
        End If
        If GotPower = False Then
            PPShot1.Visible = False
            PPShot2.Visible = False
        End If
    End Sub

    'ALLY ON SCREEN
    Private Sub MoveAlly()
        If Ally.Visible = True Then
            Ally.Left -= SpeedAlly
        End If
        ' The ally is hidden once half of it is past the left edge, and goes back 574 px to the
        ' right, at its own height, for its next crossing. A hidden ally does not move.
        If Ally.Left + (Ally.Width / 2) < Me.ClientRectangle.Left Then
            Dim point As Point = Ally.Location
            point.Offset(574, 190)
            Ally.Left = point.X
            Ally.Visible = False
        End If
    End Sub
    Private Sub MoveShooter()
        ' Right wins when both flags are set; each edge test is made before the step is applied.
        If SR = True And Shooter.Left + Shooter.Width < Me.ClientRectangle.Width Then
            Shooter.Left += playerS
        ElseIf SL = True And Shooter.Left > Me.ClientRectangle.Left Then
            Shooter.Left -= playerS
        End If
    End Sub

    Private Sub FormMain_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Only the released key's flag is cleared.
        If e.KeyValue = Keys.Right Then
            SR = False
        End If
        If e.KeyValue = Keys.Left Then
            SL = False
        End If
    End Sub
    'LOAD THINGIES
    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load 'Play Again
        'Starting Values
        LoadAlien()
        ' LoadAlien must come first: LoadSettings positions the alien and enables the timer, and
        ' every tick reads Alien.
        LoadSettings()
    End Sub
    Private Sub LoadSettings()
        Paused = False
        SpeedPShot = 9
        SpeedAShot = 8
        playerS = 9
        SpeedAlly = 5
        PShot.Visible = False
        AShot.Visible = False
        loss = False
        Shooter.Visible = True
        Ally.Visible = False
        Power.Visible = False
        PPShot1.Visible = False
        PPShot2.Visible = False
        PlScore = 0
        ShotMissed = 0
        pshown = 2
        ARight = True
        ' The alien starts at -55 times x: 0 on first load, since x is only set to NumLIfe (15) by
        ' a loss, which would give -825.
        Alien.Left = -50 * x - (x * 5)
        Alien.Top = 0
        Alien.Visible = True
        PPShot1.Top = Shooter.Top
        PPShot1.Left = Shooter.Left + (PPShot1.Width / 2)
        PPShot2.Top = Shooter.Top
        PPShot2.Left = Shooter.Left + Shooter.Width - (PPShot2.Width / 2)
        SpeedAlien = 7
        hit = 0
        SR = False
        SL = False
        My.Computer.Audio.Play(My.Resources.Intro, AudioPlayMode.Background)
        TimerMain.Enabled = True
    End Sub
    'PLAYER SHOOTING
    Private Sub PFireShot() 'Player firing
        If PShot.Visible = True Then
            PShot.Top -= SpeedPShot
        End If
        ' Each single shot that leaves the top unhit counts as a miss, the only input to the
        ' score.
        If (PShot.Top + PShot.Height) < Me.ClientRectangle.Top And PShot.Visible = True Then
            ShotMissed = ShotMissed + 1
            PShot.Visible = False
        End If
    End Sub
    'ALIEN SHOOTING
    Private Sub AFireShot() 'Alien firing
        If AShot.Visible = True Then
            AShot.Top += SpeedAShot
        End If
        ' Hiding a shot past the bottom lets AlienShot launch the next one.
        If (AShot.Top + AShot.Height) > Me.ClientRectangle.Bottom Then
            AShot.Visible = False
        End If
    End Sub
    Private Sub MoveAlien() 'Alien Movement
        If ARight = True Then
            Alien.Left += SpeedAlien
        Else
            Alien.Left -= SpeedAlien
        End If
        ' The ARight test makes each flip happen once, even while the alien is still past the
        ' edge.
        If Alien.Left + Alien.Width > Me.ClientRectangle.Width And ARight Then
            ARight = False
        End If
        If Alien.Left < Me.ClientRectangle.Left And Not ARight Then
            ARight = True
        End If
    End Sub
    'GAME OVER CHECKS
    'if any one of these 3 events happen the game ends

    'shooter and alien collide u lose
    'fired off enough rounds to win
    'hit to ally
    'hit by alien shot
    Private Sub CheckGameOverAsHitByAlienShot()  'Game Over If hit to by Alien
        ' Ends the game when the alien reaches the shooter's row or CheckHitToPlayer has set loss.
        If ((Alien.Top + Alien.Height >= Shooter.Top) And Alien.Visible = True) Or loss = True Then
            TimerMain.Enabled = False

            x = NumLIfe
            My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
            MsgBox("Game Over - Earth Invaded")
            PlayAgain()
        End If
    End Sub
    'GAME OVER AS HIT TO SUPPORTING UNIT (ALLY)
    Private Sub CheckGameOverAsHitToAlly() 'HIT Scenario 3
        ' A player shot touching the visible ally ends the game with no message before the score
        ' prompt.
        If (PShot.Top + PShot.Height >= Ally.Top) And (PShot.Top <= Ally.Top + Ally.Height) And (PShot.Left + PShot.Width >= Ally.Left) And (PShot.Left <= Ally.Left + Ally.Width) And (PShot.Visible = True) And (Ally.Visible = True) Then
            TimerMain.Enabled = False
            PlayAgain() '######<-- IMPORTANT ############
        End If
    End Sub
    'GAME OVER AS HIT ALL THE ALIENS HERE
    ' The loss flag is not read here; CheckGameOverAsHitByAlienShot acts on it later in the same tick.
    Private Sub CheckGameOver()
        If ((Alien.Top + Alien.Height >= Shooter.Top) And Alien.Visible = True) Then
            TimerMain.Enabled = False

            x = NumLIfe
            My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
            MsgBox("Game Over - Earth Invaded")
            PlayAgain()
        End If

        ' Power shots reach this test right after raising hit, so their fourteenth hit wins here.
        If hit >= 14 Then
            TimerMain.Enabled = False
            My.Computer.Audio.Play(My.Resources.Win, AudioPlayMode.Background)
            MsgBox("Earth Is Saved - You Won!!!")
            PlayAgain()
        End If
    End Sub
    ' HIT EVENTS 
    'Player ship VS Enemy ship
    Private Sub CheckHitToAlien() 'hit
        If (PShot.Top + PShot.Height >= Alien.Top) And (PShot.Top <= Alien.Top + Alien.Height) And (PShot.Left + PShot.Width >= Alien.Left) And (PShot.Left <= Alien.Left + Alien.Width) And (PShot.Visible = True) And (Alien.Visible = True) Then
            ' This test runs before hit is raised, so a single shot wins only on the overlap that
            ' finds hit already at 14.
            If hit >= 14 Then
                Alien.Visible = False
                CheckGameOver() '######<-- IMPORTANT ############
            End If
            My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)

            PShot.Visible = False
            hit = hit + 1
        End If

    End Sub
    'Player shot Vs Ally Ship
    Private Sub CheckHitToAlly() 'hit ally Also a game over scenario
        If (PShot.Top + PShot.Height >= Ally.Top) And (PShot.Top <= Ally.Top + Ally.Height) And (PShot.Left + PShot.Width >= Ally.Left) And (PShot.Left <= Ally.Left + Ally.Width) And (PShot.Visible = True) And (Ally.Visible = True) Then
            Ally.Visible = False

            My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)

            PShot.Visible = False
            CheckGameOverAsHitToAlly()  '######<-- IMPORTANT ############

        End If
    End Sub
    'ALien Shot vs Player Ship
    Private Sub CheckHitToPlayer()
        If (AShot.Top + AShot.Height >= Shooter.Top) And (AShot.Top <= Shooter.Top + Shooter.Height) And (AShot.Left + AShot.Width >= Shooter.Left) And (AShot.Left <= Shooter.Left + Shooter.Width) And (AShot.Visible = True) And (Shooter.Visible = True) Then
            loss = True

            My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)

            ' Hiding the alien shot at once keeps the same overlap from counting again next tick.
            AShot.Visible = False
            CheckGameOver()
        End If
    End Sub
    'Alien Construction
    Private Sub LoadAlien()
        ' The alien is built at run time, 150 by 53 with a transparent background, and added to
        ' the form's controls.
        Alien = New PictureBox
        Alien.Image = My.Resources.boss2
        Alien.Width = 150
        Alien.Height = 53
        Alien.BackColor = Color.Transparent
        Me.Controls.Add(Alien)

    End Sub
    'Pause Functionality
    Private Sub FormMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' P in either case toggles the timer; key handlers still run while paused, but nothing
        ' moves until it resumes.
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
    'PLAY AGAIN SUBROUTINE 
    'If the game ends anywhere in the code this method gets pulled
    Private Sub PlayAgain()
        FinalScore()
        ' Yes opens FrmLvl1 and closes this form; No only closes it.
        Select Case MsgBox("Your score is " & FScore & ",Play Again?", MsgBoxStyle.YesNo)
            Case MsgBoxResult.Yes
                FrmLvl1.Show()
                Me.Close()
            Case MsgBoxResult.No
                Me.Close()
        End Select
    End Sub
    'Final Score Calc
    Private Sub FinalScore()
        ' 2000 less 25 per missed shot: 8 misses give 1800, and 81 or more give a negative score.
        PlScore = 2000 - (ShotMissed * 25)
        FScore = PlScore
    End Sub
End Class

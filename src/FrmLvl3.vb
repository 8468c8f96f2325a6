Public Class FrmLvl3
#Region "Declarations"
    Dim SR As Boolean    'Variable used when user select to move to right
    Dim SL As Boolean    'Variable used when user select to move to Left
    Dim playerS As Integer          'Player shooter speed
    Dim SpeedAShot As Integer       'Speed of the AShot alien's shot
    Dim ShotMissed As Integer       'Contain the missed number of shots
    Dim SpeedPShot As Integer       'Speed of the PShot player's Shot
    Dim SpeedAlien As Integer       'Alien speed when moving
    Dim alienDown As Integer        'Alien speed when moving down
    Const NumAlien As Integer = 15  'Number of Aliens
    ''' <summary>
    ''' Arrays are declared with upper bound NumAlien, so they hold NumAlien + 1 slots; index 0 is
    ''' never used and every loop runs from 1 to NumAlien.
    ''' </summary>
    Dim ARight() As Boolean = New Boolean(NumAlien) {}   'Variable used to contain the aliens that are moving to right
    Dim Alien() As PictureBox = New PictureBox(NumAlien) {} 'Create list of pictureboxs for the aliens
    Dim x As Integer
    Dim rno As Integer
    Dim Killed As Integer     'variable used to check if all alien has been killed
    Dim y, SpeedAlly As Integer
    Dim Paused As Boolean
    Dim loss As Boolean            'check if game is lost
    Dim PlScore As Double          'variable for player's score
    Dim FScore As String           'variable for final score to be displayed
#End Region

#Region "Set the initial value for all the background and variables of form when game start"
    Private Sub LoadSettings()
        Paused = False
        SpeedPShot = 9     'set the SpeedPShot value
        SpeedAShot = 5     'set the SpeedAShot value
        playerS = 10         'set the playerS value
        PlScore = 0        'set the PlScore value
        ShotMissed = 0     'set the ShotMissed value
        SpeedAlly = 5      'set the SpeedAlly value
        PShot.Visible = False
        alShot.Visible = False
        loss = False       'set the loss value
        Shooter.Visible = True
        Ally.Visible = False
        rno = 0           'set the rno value
        x = 1
        While x <= NumAlien
            ARight(x) = True
            ' This equals -60 * x, which places each alien off-screen to the left, 60 px apart (50
            ' px width plus a 10 px gap). For example, alien 1 starts at -60 and alien 15 at -900,
            ' so they enter one after another.
            Alien(x).Left = -54 * x - x * 6
            Alien(x).Top = 0
            Alien(x).Visible = True 'To enable the aliens users see
            x += 1
        End While
        SpeedAlien = 6       'set the speed of the aliens
        alienDown = 50       'set the alienDown value
        Killed = 0          'set the Killed value
        SR = False          'set the SR value
        SL = False          'set the SL value
        My.Computer.Audio.Play(My.Resources.Intro, AudioPlayMode.Background)
        TimerMain.Enabled = True
    End Sub
#End Region

#Region "Events Control"
    ''' <summary>
    ''' Movement runs before the hit checks, so collisions are tested against this tick's positions.
    ''' </summary>
    Private Sub TimerMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMain.Tick
        MoveAlly()

        MoveShooter()
        PFireShot()

        AlienShot()

        AFireShot()
        MoveAlien()
        CheckHitToAlien()
        CheckHitToPlayer()
        CheckGameOverAsHitToAlly()
        CheckGameOverAsHitByAlienShot()
        Randomize()
    End Sub      'Control left,right moving and shooring speed

    Private Sub FormMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Control events when user pressed key down
        If e.KeyValue = Keys.Right Then SR = True : SL = False   'if right then turn on right movement and off left movement
        If e.KeyValue = Keys.Left Then SL = True : SR = False   'if left then turn on left movement and off right movement
        ' Only one player shot exists at a time. A visible PShot means a shot is in flight, so
        ' Space is ignored until it hits something or leaves the screen.
        If e.KeyValue = Keys.Space And PShot.Visible = False Then   'Enable the shooting and pshot will show when press spacebar
            My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
            PShot.Top = Shooter.Top   'set the top location of pshot same as the shooter
            ' This centres the shot on the ship. For example, 249 + (25 - 5) = 269. The division
            ' produces a Double, which is rounded when it is assigned back to Left.
            PShot.Left = Shooter.Left + ((Shooter.Width / 2) - (PShot.Width / 2)) 'define the left location for pshot
            PShot.Visible = True
        End If
    End Sub

    Private Sub FormMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = "P" Or e.KeyChar = "p" Then    'P or p to start and stop the game
            If Paused Then
                TimerMain.Enabled = True : Paused = False
            Else : TimerMain.Enabled = False : Paused = True
            End If
        End If
    End Sub
    Private Sub AlienShot()
        Dim x As Integer = 1
        While x <= NumAlien
            rno = Rnd() * 50 + 1  'randomize which alien will shoot next
            ' Only one alien shot exists at a time, so no alien can fire until alShot has been
            ' hidden.
            If rno <= 40 And Alien(x).Visible = True And alShot.Visible = False Then
                My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
                alShot.Top = Alien(x).Top
                alShot.Left = Alien(x).Left + ((Alien(x).Width / 2) - (alShot.Width / 2)) 'define the left location for alShot
                alShot.Visible = True
            End If
            x += 1
        End While
        rno = Rnd() * 1000 + 1
        ' The ally appears on a few random rno values or once 13 aliens are killed, and only when
        ' it is not already on screen.
        If (rno = 51 Or rno = 640 Or rno = 5 Or Killed = 13) And Ally.Visible = False Then
            Ally.Visible = True
        End If
    End Sub
    Private Sub MoveAlly()
        If Ally.Visible Then Ally.Left -= SpeedAlly 'move the Ally from the right to the left
        ' The ally is hidden once its centre passes the left edge. With Width 50, that happens
        ' when Left drops below -25. It goes back to the right edge for its next crossing.
        If Ally.Left + Ally.Width / 2 < ClientRectangle.Left Then
            Ally.Visible = False
            Ally.Left = ClientRectangle.Width - Ally.Width
        End If
    End Sub
    Private Sub MoveShooter() ' move the shooter
        If SR And Shooter.Left + Shooter.Width < ClientRectangle.Width Then
            Shooter.Left += playerS
        ElseIf SL And Shooter.Left > ClientRectangle.Left Then
            Shooter.Left -= playerS
        End If
    End Sub
    ''' <summary>
    ''' Releasing a key only clears its own direction. KeyDown has already cleared the opposite one.
    ''' </summary>
    Private Sub FormMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyValue = Keys.Right Then SR = False 'if user used Right key then SR will be set to False
        If e.KeyValue = Keys.Left Then SL = False 'if user used Left key then SL will be set to False
    End Sub

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadAlien must run first because LoadSettings positions the Alien pictureboxes it
        ' creates.
        LoadAlien()
        LoadSettings()
    End Sub
#End Region

#Region "Ally Movement and setting,Fire shot and check for hit to Ally or Alien"
    Private Sub PFireShot()
        If PShot.Visible = True Then PShot.Top -= SpeedPShot 'move the Pshot from down to up
        ' A shot that leaves the top is counted as missed and costs 25 points in FinalScore.
        If PShot.Top + PShot.Height < ClientRectangle.Top And PShot.Visible = True Then
            ShotMissed += 1
            PShot.Visible = False
        End If
    End Sub

    Private Sub AFireShot()
        If alShot.Visible = True Then alShot.Top += SpeedAShot 'move the alShot from up to down
        If alShot.Top + alShot.Height > ClientRectangle.Bottom Then alShot.Visible = False
    End Sub

    Private Sub MoveAlien()
        x = 1
        While x <= NumAlien
            If ARight(x) = True Then Alien(x).Left += SpeedAlien 'if ARight(x) is true then move aliens to right else move aliens to left
            If ARight(x) = False Then Alien(x).Left -= SpeedAlien
            ' Each alien turns on its own flag and drops alienDown px (50, one alien height) at
            ' each wall. The left check requires Not ARight, so aliens still entering from
            ' negative Left are not turned back.
            If Alien(x).Left + Alien(x).Width > ClientRectangle.Width And ARight(x) Then
                ARight(x) = False
                Alien(x).Top += alienDown
            End If
            If Alien(x).Left < ClientRectangle.Left And Not ARight(x) Then
                ARight(x) = True
                Alien(x).Top += alienDown
            End If
            x += 1
        End While
    End Sub

    Private Sub CheckGameOverAsHitByAlienShot() 'Check if game is over and initialize the game is over 
        Dim y As Integer
        x = 1
        While x <= NumAlien
            ' And binds tighter than Or, so this reads (alien reached the ship row And visible) Or
            ' loss. With Shooter.Top 398, an alien triggers it at Top 348 or more.
            If Alien(x).Top + Alien(x).Height >= Shooter.Top And Alien(x).Visible = True Or loss Then
                TimerMain.Enabled = False
                y = 1
                While y <= 5
                    Shooter.Visible = False 'Make the Shooter invisible means that alien win
                    y += 1
                End While
                ' Setting x to NumAlien ends the loop after x += 1, so the message and PlayAgain
                ' run only once.
                x = NumAlien
                My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
                MsgBox("Game Over - Earth Invaded")
                PlayAgain()
            End If
            x += 1
        End While
    End Sub

    Private Sub CheckGameOverAsHitToAlly()
        If PShot.Top + PShot.Height >= Ally.Top And PShot.Top <= _
        Ally.Top + Ally.Height _
        And PShot.Left + PShot.Width >= Ally.Left And _
         PShot.Left <= Ally.Left + Ally.Width _
         And PShot.Visible = True And Ally.Visible = True Then
            TimerMain.Enabled = False
            PlayAgain()
        End If
    End Sub

    ''' <summary>
    ''' Handles both invasion and the win at NumAlien kills. The loss flag is not read here;
    ''' CheckGameOverAsHitByAlienShot acts on it later in the same tick.
    ''' </summary>
    Private Sub CheckGameOver()
        x = 1
        While x <= NumAlien
            If Alien(x).Top + Alien(x).Height >= Shooter.Top And Alien(x).Visible = True Then
                TimerMain.Enabled = False
                x = NumAlien
                My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
                MsgBox("Game Over - Earth Invaded")
                PlayAgain()
            End If
            x += 1
        End While
        If Killed = NumAlien Then
            TimerMain.Enabled = False
            My.Computer.Audio.Play(My.Resources.Win, AudioPlayMode.Background)
            Nextlvl()
        End If
    End Sub

    Private Sub CheckHitToAlien() 'check if user hit the alien
        x = 1
        While x <= NumAlien
            If PShot.Top + PShot.Height >= Alien(x).Top And PShot.Top _
                <= Alien(x).Top + Alien(x).Height And PShot.Left + PShot.Width _
                >= Alien(x).Left And PShot.Left <= Alien(x).Left + Alien(x).Width _
             And PShot.Visible = True And Alien(x).Visible Then
                Alien(x).Visible = False 'make alien invisible means that user hit the alien badly
                My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
                ' Hiding the shot here stops one shot from killing more aliens later in the loop.
                PShot.Visible = False
                Killed += 1 'increase the killed count by one
                CheckGameOver()
            End If
            x += 1
        End While
    End Sub

    Private Sub CheckHitToAlly()
        If PShot.Top + PShot.Height >= Ally.Top And PShot.Top <= Ally.Top + Ally.Height _
         And PShot.Left + PShot.Width >= Ally.Left And PShot.Left <= Ally.Left + Ally.Width _
         And PShot.Visible = True And Ally.Visible = True Then
            Ally.Visible = False
            My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background)
            PShot.Visible = False
            CheckGameOverAsHitToAlly()
        End If
    End Sub

    Private Sub CheckHitToPlayer()
        If alShot.Top + alShot.Height >= Shooter.Top And alShot.Top <= Shooter.Top + Shooter.Height _
        And alShot.Left + alShot.Width >= Shooter.Left And alShot.Left <= Shooter.Left + Shooter.Width _
         And alShot.Visible = True And Shooter.Visible = True Then
            ' CheckGameOverAsHitByAlienShot reads loss later in the same tick to end the game.
            loss = True
            My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background)
            alShot.Visible = False
            CheckGameOver()
        End If
    End Sub
#End Region

#Region "Load aliens for new game"
    Private Sub LoadAlien()
        x = 1
        While x <= NumAlien
            Alien(x) = New PictureBox
            Alien(x).Image = My.Resources.Alien 'linkage the alien picturebox with alien image 
            Alien(x).Width = 50
            Alien(x).Height = 50
            Alien(x).BackColor = Color.Transparent
            Controls.Add(Alien(x)) 'add the alien to the control field
            x += 1
        End While
    End Sub
#End Region

#Region "Set the value for final score,asks if user wants to play again and calculates it"
    Private Sub PlayAgain()
        FinalScore()
        Dim q As MsgBoxResult
        q = MsgBox("Your score is " & FScore & ", Play Again?", MsgBoxStyle.YesNo)
        ' Yes restarts from level 1 before this form closes.
        If q = vbYes Then FrmLvl1.Show() : Me.Close()
        If q = vbNo Then Me.Close()
    End Sub

    Private Sub Nextlvl()
        Dim q As MsgBoxResult
        FinalScore()   'call the FinalScore subroutine
        q = MsgBox("Your score is " & FScore & ",Play Next Level?", MsgBoxStyle.YesNo)  'the score will be shown
        If q = vbYes Then FrmLvl4.Show() : Me.Close()
        ' Declining the next level falls back to the play-again prompt, which recomputes and shows
        ' the same score.
        If q = vbNo Then PlayAgain()
    End Sub

    Private Sub FinalScore()
        ' For example, 15 kills and 4 misses give 1500 - 100 = 1400. The score can be negative,
        ' for example 0 kills and 3 misses give -75.
        PlScore = (Killed * 100) - (ShotMissed * 25)
        FScore = CStr(PlScore)
    End Sub
#End Region

End Class

' A one-level space-invaders game runs on this form, driven by a single timer whose tick moves the
' shooter, advances the shot, moves the aliens, tests for hits and then checks for loss or win, in
' that order. Key handlers only set direction flags, launch the shot or pause, so all motion
' happens on the tick. One shot control is reused, and its Visible flag marks whether it is in
' flight. LoadAlien must create the aliens before LoadSettings positions them, and LoadSettings
' also serves as the restart.
Imports System.Windows.Forms.Cursor
Imports System.Media
Public Class FrmLvl1

    Dim shotMissed As Integer

    Dim SR As Boolean
    Dim SL As Boolean

    Dim playerS As Integer
    Dim SpeedShot As Integer

    Dim SpeedAlien As Integer
    Dim alienDown As Integer

    ''' <summary>
    ''' Arrays sized by NumAlien hold indices 0 to 15, but every loop runs 1 to NumAlien, so index 0
    ''' stays unused.
    ''' </summary>
    Const NumAlien = 15
    Dim ARight(NumAlien) As Boolean
    Dim Alien(NumAlien) As PictureBox
    ''' <summary>
    ''' This single form-level counter is shared by every loop, so CheckGameOver can end its own
    ''' loop by setting it to NumAlien.
    ''' </summary>
    Dim x As Integer

    Dim Killed As Integer
    Dim Paused As Boolean

    Dim PlScore As Double
    Dim FScore As String


    Private Sub TimerMain_Tick(sender As System.Object, e As System.EventArgs) Handles TimerMain.Tick
        MoveShooter()
        PFireShot()
        MoveAlien()
        CheckHit()
        CheckGameOver()

    End Sub

    Private Sub FormMain_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyValue = Keys.Right Then
            SR = True
            SL = False
        End If

        If e.KeyValue = Keys.Left Then
            SL = True
            SR = False
        End If

        ' Firing is allowed only while no shot is visible, which limits play to one shot at a
        ' time.
        If e.KeyValue = Keys.Space And Shot.Visible = False Then
            My.Computer.Audio.Play(My.Resources.Shot, AudioPlayMode.Background)
            Shot.Top = Shooter.Top
            ' Centres the shot on the shooter: a 50-wide shooter at Left 100 and a 10-wide shot
            ' give 100 + 25 - 5 = 120.
            Shot.Left = Shooter.Left + (Shooter.Width / 2) - (Shot.Width / 2)
            Shot.Visible = True
        End If
    End Sub

    Private Sub MoveShooter()

        ' Movement stops at either client edge, and ElseIf gives right priority if both flags were
        ' ever set.
        If SR = True And Shooter.Left + Shooter.Width < Me.ClientRectangle.Width Then
            Shooter.Left += playerS
        ElseIf SL = True And Shooter.Left > Me.ClientRectangle.Left Then
            Shooter.Left -= playerS
        End If
    End Sub

    Private Sub FormMain_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyValue = Keys.Right Then
            SR = False
        End If

        If e.KeyValue = Keys.Left Then
            SL = False
        End If
    End Sub

    Private Sub FormMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadAlien()
        LoadSettings()
    End Sub

    Private Sub LoadSettings()
        Paused = False
        SpeedShot = 9
        playerS = 9
        Shot.Visible = False
        PlScore = 0
        shotMissed = 0
        For x = 1 To NumAlien
            ARight(x) = True
            ' Aliens start off-screen to the left, 60 pixels apart (x=1 at -60, x=15 at -900), so
            ' they march in one after another; the left-edge bounce ignores them because it
            ' requires ARight to be False.
            Alien(x).Left = -(54 * x) - (x * 6)
            Alien(x).Top = 0
            Alien(x).Visible = True
        Next
        Shooter.Visible = True
        SpeedAlien = 5
        alienDown = 50
        Killed = 0
        SR = False
        SL = False
        My.Computer.Audio.Play(My.Resources.Intro, AudioPlayMode.Background) 'Audio plays through the play a sound method 
        TimerMain.Enabled = True
    End Sub

    Private Sub PFireShot()
        If Shot.Visible = True Then
            Shot.Top -= SpeedShot
        End If
        ' A miss is counted only once the shot is fully above the top edge.
        If Shot.Top + Shot.Height < Me.ClientRectangle.Top And Shot.Visible = True Then
            shotMissed += 1
            Shot.Visible = False
        End If
    End Sub

    Private Sub MoveAlien()
        For x = 1 To NumAlien
            If ARight(x) = True Then
                Alien(x).Left += SpeedAlien
            Else
                Alien(x).Left -= SpeedAlien
            End If

            ' Each alien reverses on its own when it reaches an edge and drops by alienDown pixels
            ' at each reversal.
            If Alien(x).Left + Alien(x).Width > Me.ClientRectangle.Width And ARight(x) = True Then
                ARight(x) = False
                Alien(x).Top += alienDown
            End If
            If Alien(x).Left < Me.ClientRectangle.Left And ARight(x) = False Then
                ARight(x) = True
                Alien(x).Top += alienDown
            End If

        Next

    End Sub
    Private Sub CheckGameOver()
        For x = 1 To NumAlien
            ' Only visible aliens can end the game; killed aliens keep moving hidden.
            If Alien(x).Top + Alien(x).Height >= Shooter.Top And Alien(x).Visible = True Then
                TimerMain.Enabled = False
                ' Forcing the counter to NumAlien ends the loop after this pass, so only one
                ' game-over dialog appears.
                x = NumAlien
                My.Computer.Audio.Play(My.Resources.Dead, AudioPlayMode.Background) 'Audio plays through the play a sound method 
                MsgBox("Game Over - Earth Invaded")
                PlayAgain()
            End If
        Next

        If Killed = NumAlien Then
            TimerMain.Enabled = False
            My.Computer.Audio.Play(My.Resources.Win, AudioPlayMode.Background) 'Audio plays through the play a sound method 
            NextLvl()

        End If
    End Sub

    Private Sub CheckHit()
        For x = 1 To NumAlien
            ' Inclusive rectangle-overlap test; because a hit hides the shot, later aliens in the
            ' same loop cannot also be hit by it.
            If Shot.Top + Shot.Height >= Alien(x).Top And Shot.Top <= Alien(x).Top + Alien(x).Height And Shot.Left + Shot.Width >= Alien(x).Left And Shot.Left <= Alien(x).Left + Alien(x).Width And Shot.Visible = True And Alien(x).Visible = True Then
                Alien(x).Visible = False
                My.Computer.Audio.Play(My.Resources.Hit, AudioPlayMode.Background) 'Audio plays through the play a sound method 
                Shot.Visible = False
                Killed += 1
            End If

        Next

    End Sub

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

    Private Sub FormMain_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' P in either case toggles the timer, which freezes every movement and check.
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

    Sub FinalScore()

        ' Each kill adds 100 and each miss subtracts 25, so 15 kills and 4 misses give 1500 - 100
        ' = 1400; the result can go negative.
        PlScore = (Killed * 100) - (shotMissed * 25)
        FScore = CStr(PlScore)
    End Sub
    Private Sub dAppear()
        Shot.Visible = False
        Shooter.Visible = False
        For x = 1 To NumAlien
            Alien(x).Visible = False
        Next
    End Sub
    Private Sub PlayAgain()
        FinalScore()
        Dim PA As MsgBoxResult = MsgBox("Your score is " & FScore & ",  Play Again?", MsgBoxStyle.YesNo)
        ' Everything is hidden before a restart or close; LoadSettings makes the shooter and
        ' aliens visible again.
        dAppear()
        If PA = MsgBoxResult.Yes Then
            LoadSettings()
        Else
            Me.Close()
        End If


    End Sub
    Private Sub NextLvl()
        FinalScore()
        Dim NL As MsgBoxResult

        NL = MsgBox("Your score is " & FScore & ",Play Next Level?", MsgBoxStyle.YesNo)
        ' Yes opens the next level form; No closes this one and returns to the Start form.
        If NL = MsgBoxResult.Yes Then
            FrmLvl2.Show()
            Me.Close()
        Else
            Me.Close()
            Start.Show()
        End If
    End Sub


End Class

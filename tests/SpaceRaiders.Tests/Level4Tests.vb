Imports SpaceRaiders

''' <summary>
''' Tests level four's power-up and its two-shot volley, the ally, random alien fire and the win,
''' which adds an Earth Is Saved box before the next-level prompt.
''' </summary>
Public Class Level4Tests
    Inherits GameTest

    Private ReadOnly level As FrmLvl4 = Open(New FrmLvl4())

    <Fact>
    Public Sub ShootingThePowerUpArmsOneVolleyOfTwoShots()
        ' At 13 kills the power-up shows on the next tick, and a plain shot placed on it sets
        ' GotPower.
        SetField(level, "Killed", 13)
        Tick(level)
        Assert.True(level.Power.Visible)
        Press(level, Keys.Space)
        level.PShot.Left = level.Power.Left
        level.PShot.Top = level.Power.Top + 10
        Tick(level)
        Assert.True(Field(level, "GotPower"))

        Press(level, Keys.Space)
        Assert.True(level.PPShot1.Visible)
        Assert.True(level.PPShot2.Visible)
        ' The volley's shots start by the ship's two sides. The plain PShot stays unused while
        ' they rise 9px per tick.
        Assert.Equal(level.Shooter.Left + level.PPShot1.Width \ 2, level.PPShot1.Left)
        Assert.Equal(level.Shooter.Right - level.PPShot2.Width \ 2, level.PPShot2.Left)
        Tick(level)
        Assert.False(level.PShot.Visible)
        Assert.Equal(level.Shooter.Top - 9, level.PPShot2.Top)
    End Sub

    <Fact>
    Public Sub AVolleyHitKillsAndEndsTheVolley()
        Dim row = Aliens(level)
        SetField(level, "GotPower", True)
        Press(level, Keys.Space)
        ' Alien 1 sits 20px left of the first volley shot. One hit hides both shots, and the next
        ' Space fires a plain shot, so the power lasts one volley.
        PlaceAbove(row(0), level.PPShot1, -20)
        Tick(level, 2)
        Assert.False(row(0).Visible)
        Assert.Equal(1, Field(level, "Killed"))
        Assert.False(level.PPShot1.Visible)
        Assert.False(level.PPShot2.Visible)

        Press(level, Keys.Space)
        Assert.True(level.PShot.Visible)
        Assert.False(level.PPShot1.Visible)
    End Sub

    <Fact>
    Public Sub ThePowerUpAppearsAtMostTwice()
        SetField(level, "Killed", 13)
        ' Hidden right after each showing, the power-up returns on the next tick only twice. Fifty
        ' more ticks bring no third.
        For shown = 1 To 2
            Tick(level)
            Assert.True(level.Power.Visible)
            level.Power.Visible = False
        Next
        Tick(level, 50)
        Assert.False(level.Power.Visible)
    End Sub

    <Fact>
    Public Sub WinningSaysEarthIsSavedAndYesOpensLevelFive()
        ' The field is found whatever its case, as Hidden ignores case. The score is 15 × 100 − 2
        ' × 25 = 1450.
        SetField(level, "ShotMissed", 2)
        AimAtTheLastAlien(level)

        Dim texts = Answer(Sub() Tick(level, 2), DialogResult.Yes)

        Assert.Equal({"Earth Is Saved", "Your score is 1450,Play Next Level?"}, texts)
        Assert.True(level.IsDisposed)
        Assert.NotNull(Showing(Of FrmLvl5)())
    End Sub

    <Fact>
    Public Sub AnAlienFiresAtRandomNotOnEveryTick()
        Assert.InRange(ShotsOfOneAlien(level, level.AShot), 1, 99)
    End Sub

    <Fact>
    Public Sub TheAllyComesBackFromTheRightAfterCrossing()
        SetField(level, "Killed", 13)
        AssertTheAllyComesBack(level)
    End Sub
End Class

Imports SpaceRaiders

''' <summary>
''' Plays level one through its key handlers and single ticks: ship movement and shooting, the alien
''' row bouncing between the edges, hits and misses, pausing, and both endings. Counters such as
''' Killed and shotMissed are set by reflection, so an ending arrives within a few ticks.
''' </summary>
Public Class Level1Tests
    Inherits GameTest

    Private ReadOnly level As FrmLvl1 = Open(New FrmLvl1())

    <Fact>
    Public Sub ArrowsMoveTheShipAndSpaceFiresOneShotFromItsCentre()
        Dim start = level.Shooter.Left
        Press(level, Keys.Right)
        ' Holding Right moves the ship 9px per tick, so 20 ticks give the 180px checked below. The
        ' tick after release adds nothing, and one tick with Left held takes 9px back, leaving
        ' 171.
        Tick(level, 20)
        Release(level, Keys.Right)
        Tick(level)
        Assert.Equal(start + 180, level.Shooter.Left)
        Press(level, Keys.Left)
        Tick(level)
        Release(level, Keys.Left)
        Assert.Equal(start + 171, level.Shooter.Left)

        Press(level, Keys.Space)
        Assert.True(level.Shot.Visible)
        Assert.Equal(level.Shooter.Top, level.Shot.Top)
        Assert.Equal(level.Shooter.Left + level.Shooter.Width \ 2, level.Shot.Left + level.Shot.Width \ 2)
        Tick(level)
        ' This second Space comes after the shot has risen 9px. It neither restarts the shot nor
        ' adds another, so Top stays 9 above the ship.
        Press(level, Keys.Space)
        Assert.Equal(level.Shooter.Top - 9, level.Shot.Top)

        While level.Shot.Visible
            Tick(level)
        End While
        Assert.True(level.Shot.Top + level.Shot.Height < 0)
        Assert.Equal(1, Field(level, "shotMissed"))
    End Sub

    <Fact>
    Public Sub AliensTurnAndDrop50PxAtEachEdge()
        Dim row = Aliens(level)
        Dim second = row(1).Left
        ' Alien 1 sits 2px from the right edge. The next 5px step takes it past the edge and drops
        ' it 50px while alien 2 still moves right. The tick after brings it 5px back as the row
        ' turns.
        row(0).Left = level.ClientSize.Width - row(0).Width - 2
        Tick(level)
        Assert.Equal(second + 5, row(1).Left)
        Assert.Equal(50, row(0).Top)
        Tick(level)
        Assert.Equal(level.ClientSize.Width - row(0).Width - 2, row(0).Left)

        ' At the left edge the same happens: one tick drops alien 1 to 100, and the next returns
        ' it to 2 with no further drop.
        row(0).Left = 2
        Tick(level)
        Assert.Equal(100, row(0).Top)
        Tick(level)
        Assert.Equal(2, row(0).Left)
        Assert.Equal(100, row(0).Top)
    End Sub

    <Fact>
    Public Sub AHitRemovesTheAlienAndTheShotAndCountsAKillButNoMiss()
        Dim row = Aliens(level)
        Press(level, Keys.Space)
        PlaceAbove(row(0), level.Shooter)
        Tick(level, 3)
        Assert.False(row(0).Visible)
        Assert.False(level.Shot.Visible)
        Assert.Equal(14, row.Count(Function(a) a.Visible))
        Assert.Equal(1, Field(level, "Killed"))
        ' Sixty more ticks would carry a missed shot off screen, yet shotMissed stays 0.
        Tick(level, 60)
        Assert.Equal(0, Field(level, "shotMissed"))
    End Sub

    <Fact>
    Public Sub PStopsTheGameAndPResumesIt()
        ' Pause toggles the timer for either case of the letter. The test stops the timer again
        ' afterwards.
        GameTimer(level).Enabled = True
        Type(level, "p"c)
        Assert.False(GameTimer(level).Enabled)
        Type(level, "P"c)
        Assert.True(GameTimer(level).Enabled)
        GameTimer(level).Enabled = False
    End Sub

    <Fact>
    Public Sub KillingTheLastAlienShowsTheScoreAndYesOpensLevelTwo()
        ' Fifteen kills and four misses give 15 × 100 − 4 × 25 = 1400. AimAtTheLastAlien makes the
        ' fifteenth kill land on the second tick.
        SetField(level, "shotMissed", 4)
        AimAtTheLastAlien(level)

        Dim texts = Answer(Sub() Tick(level, 2), DialogResult.Yes)

        Assert.Equal({"Your score is 1400,Play Next Level?"}, texts)
        Assert.True(level.IsDisposed)
        Assert.NotNull(Showing(Of FrmLvl2)())
    End Sub

    <Fact>
    Public Sub DecliningLevelTwoGoesBackToStart()
        SetField(level, "Killed", 15)
        For Each a In Aliens(level)
            a.Visible = False
        Next
        Answer(Sub() Tick(level), DialogResult.No)
        Assert.True(level.IsDisposed)
        Assert.NotNull(Showing(Of Start)())
        Assert.Null(Showing(Of FrmLvl2)())
    End Sub

    <Fact>
    Public Sub AnAlienReachingTheShipEndsTheGameAndYesRestartsTheLevel()
        Dim row = Aliens(level)
        SetField(level, "Killed", 2)
        SetField(level, "shotMissed", 1)
        ' Thirty 5px steps move the row away from its starting places, so the reset checked below
        ' can be seen. The score is 2 × 100 − 1 × 25 = 175.
        Tick(level, 30)
        row(0).Top = level.Shooter.Top - row(0).Height

        Dim texts = Answer(Sub() Tick(level), DialogResult.Yes)

        Assert.Equal({"Game Over - Earth Invaded", "Your score is 175,  Play Again?"}, texts)
        Assert.False(level.IsDisposed)
        Assert.True(level.Visible)
        For x = 1 To 15
            Assert.Equal(-60 * x, row(x - 1).Left)
            Assert.Equal(0, row(x - 1).Top)
            Assert.True(row(x - 1).Visible)
        Next
        Assert.Equal(0, Field(level, "Killed"))
        Assert.Equal(0, Field(level, "shotMissed"))
    End Sub

    <Fact>
    Public Sub DecliningToPlayAgainClosesTheLevel()
        Aliens(level)(0).Top = level.Shooter.Top
        Answer(Sub() Tick(level), DialogResult.No)
        Assert.True(level.IsDisposed)
        Assert.Null(Showing(Of Start)())
    End Sub
End Class

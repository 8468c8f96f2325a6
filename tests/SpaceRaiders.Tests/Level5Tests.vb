Imports SpaceRaiders

''' <summary>
''' Tests the boss of level five, a single 150 × 53 picture held in the Alien field. It fires again
''' as soon as its shot is gone, needs fifteen hits, and ends the game with one hit of its shot.
''' </summary>
Public Class Level5Tests
    Inherits GameTest

    Private ReadOnly level As FrmLvl5 = Open(New FrmLvl5())
    Private ReadOnly boss As PictureBox = Field(level, "Alien")

    <Fact>
    Public Sub TheBossFiresWheneverItsShotIsGoneAndTheFifteenthHitWins()
        Assert.Equal(New Drawing.Size(150, 53), boss.Size)
        Tick(level)
        Assert.True(level.AShot.Visible)
        ' Ticks until the first boss shot is gone. The next tick fires a new one 8px below the
        ' boss's top.
        For i = 1 To 100
            If Not level.AShot.Visible Then Exit For
            Tick(level)
        Next
        Tick(level)
        Assert.True(level.AShot.Visible)
        Assert.Equal(boss.Top + 8, level.AShot.Top)

        SetField(level, "hit", 14)
        ' Two misses bring the score to 1950, 50 below the 2000 the other endings here show with
        ' none.
        SetField(level, "ShotMissed", 2)
        Press(level, Keys.Space)
        PlaceAbove(boss, level.Shooter)
        Dim texts = Answer(Sub() Tick(level, 2), DialogResult.No)

        Assert.Equal({"Earth Is Saved - You Won!!!", "Your score is 1950,Play Again?"}, texts)
        Assert.True(level.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheBossSurvivesFourteenPlainHits()
        Dim texts = Answer(
            Sub()
                ' Each plain shot meets the boss in two ticks and is used up, yet through fourteen
                ' hits no box appears.
                For hits = 1 To 14
                    Press(level, Keys.Space)
                    PlaceAbove(boss, level.Shooter)
                    Tick(level, 2)
                    Assert.False(level.PShot.Visible)
                Next
            End Sub)
        Assert.Empty(texts)
        Assert.True(boss.Visible)
        Assert.Equal(14, Field(level, "hit"))
    End Sub

    <Fact>
    Public Sub OneHitByTheBossShotEndsTheGameOnce()
        level.AShot.Left = level.Shooter.Left
        level.AShot.Top = level.Shooter.Top - level.AShot.Height
        level.AShot.Visible = True

        Dim texts = Answer(Sub() Tick(level), DialogResult.No)

        Assert.Equal({"Game Over - Earth Invaded", "Your score is 2000,Play Again?"}, texts)
        Assert.True(level.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheAllyComesBackFromTheRightAfterCrossing()
        ' Eleven hits bring the ally on screen.
        SetField(level, "hit", 11)
        AssertTheAllyComesBack(level)
    End Sub

    <Fact>
    Public Sub AVolleyWhoseTwoShotsBothHitWinsOnce()
        SetField(level, "hit", 13)
        SetField(level, "GotPower", True)
        Press(level, Keys.Space)
        PlaceAbove(boss, level.PPShot1, -20)

        ' Both volley shots hit in the same tick, yet only one win and one prompt appear. The
        ' spare No would answer a second prompt.
        Dim texts = Answer(Sub() Tick(level, 2), DialogResult.No, DialogResult.No)

        Assert.Equal({"Earth Is Saved - You Won!!!", "Your score is 2000,Play Again?"}, texts)
    End Sub
End Class

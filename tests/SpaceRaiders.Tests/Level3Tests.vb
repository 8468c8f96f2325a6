Imports SpaceRaiders

''' <summary>
''' Covers level three's extras: the ally that appears at 13 kills, the random alien shot, and the
''' endings, where refusing level four leads to the play-again prompt.
''' </summary>
Public Class Level3Tests
    Inherits GameTest

    Private ReadOnly level As FrmLvl3 = Open(New FrmLvl3())

    <Fact>
    Public Sub AtThirteenKillsTheAllyCrossesAndShootingItEndsTheGame()
        SetField(level, "Killed", 13)
        Dim start = level.Ally.Left
        Tick(level)
        Assert.True(level.Ally.Visible)
        Tick(level)
        Assert.Equal(start - 5, level.Ally.Left)

        ' Hitting the ally with the player's shot ends the game at 13 × 100 = 1300.
        Press(level, Keys.Space)
        level.PShot.Left = level.Ally.Left + 20
        level.PShot.Top = level.Ally.Top + 20
        Dim texts = Answer(Sub() Tick(level), DialogResult.No)

        Assert.Equal({"Your score is 1300, Play Again?"}, texts)
        Assert.True(level.IsDisposed)
        Assert.Null(Showing(Of FrmLvl1)())
    End Sub

    <Fact>
    Public Sub DecliningLevelFourFallsBackToThePlayAgainPrompt()
        AimAtTheLastAlien(level)

        ' Fifteen kills and no misses give 1500. The first No refuses level four, and the second
        ' closes the game.
        Dim texts = Answer(Sub() Tick(level, 2), DialogResult.No, DialogResult.No)

        Assert.Equal({"Your score is 1500,Play Next Level?", "Your score is 1500, Play Again?"}, texts)
        Assert.True(level.IsDisposed)
        Assert.Null(Showing(Of FrmLvl4)())
    End Sub

    <Fact>
    Public Sub AnAlienFiresAtRandomNotOnEveryTick()
        Assert.InRange(ShotsOfOneAlien(level, level.alShot), 1, 99)
    End Sub

    <Fact>
    Public Sub TheAllyComesBackFromTheRightAfterCrossing()
        ' Thirteen kills are what bring the ally on screen.
        SetField(level, "Killed", 13)
        AssertTheAllyComesBack(level)
    End Sub
End Class

Imports SpaceRaiders

''' <summary>
''' Checks the alien shot on level two: it falls from alien 1's centre, and hitting the ship ends
''' the game, where Yes opens level one rather than replaying level two.
''' </summary>
Public Class Level2Tests
    Inherits GameTest

    Private ReadOnly level As FrmLvl2 = Open(New FrmLvl2())

    <Fact>
    Public Sub AnAlienShotFallsAndHittingTheShipEndsTheGameAndYesOpensLevelOne()
        Dim first = Aliens(level)(0)
        Press(level, Keys.Right)
        Release(level, Keys.Right)
        Assert.True(level.AShot.Visible)
        Assert.Equal(first.Left + first.Width \ 2, level.AShot.Left + level.AShot.Width \ 2)
        Tick(level)
        Assert.Equal(first.Top + 5, level.AShot.Top)

        ' Ten pixels in and 4 above the ship, the shot reaches it on the next tick.
        level.AShot.Left = level.Shooter.Left + 10
        level.AShot.Top = level.Shooter.Top - level.AShot.Height - 4
        Dim texts = Answer(Sub() Tick(level), DialogResult.Yes)

        Assert.Equal({"Game Over - Earth Invaded", "Your score is 0, Play Again?"}, texts)
        Assert.True(level.IsDisposed)
        Assert.NotNull(Showing(Of FrmLvl1)())
    End Sub
End Class

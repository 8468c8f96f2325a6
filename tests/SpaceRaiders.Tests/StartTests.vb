''' <summary>
''' Starts the program as its application framework would, by building the main form through
''' OnCreateMainForm, and checks that PLAY opens level one.
''' </summary>
Public Class StartTests
    Inherits GameTest

    <Fact>
    Public Sub PlayOnTheMainFormOpensLevelOne()
        Dim app = Global.SpaceRaiders.My.MyProject.Application
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Dim start As Global.SpaceRaiders.Start = app.GetType().GetProperty("MainForm", Hidden).GetValue(app)
        start.Show()
        Assert.Equal("SPACE RAIDERS", start.Text)
        Assert.Equal("PLAY", start.btnStart.Text)

        start.btnStart.PerformClick()

        Dim level = Showing(Of Global.SpaceRaiders.FrmLvl1)()
        Assert.NotNull(level)
        ' Level one opens with all fifteen aliens visible left of the screen at Top 0. The start
        ' form stays alive, only hidden.
        Assert.Equal(15, Aliens(level).Count(Function(a) a.Visible AndAlso a.Left < 0 AndAlso a.Top = 0))
        Assert.False(start.Visible)
        Assert.False(start.IsDisposed)
    End Sub
End Class

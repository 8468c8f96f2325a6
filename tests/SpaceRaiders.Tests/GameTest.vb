<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the game's own forms as a player would: keys go through each form's key handlers, the game
''' is stepped through its TimerMain tick handler, and every MsgBox is answered by the test.
''' </summary>
Public MustInherit Class GameTest
    Implements IDisposable

    Protected Const Hidden = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase

    ''' <summary>Shows a level with its timer stopped, so that only the test steps it.</summary>
    Protected Shared Function Open(Of T As Form)(level As T) As T
        level.Show()
        GameTimer(level).Enabled = False
        Return level
    End Function

    Protected Shared Function GameTimer(level As Form) As Timer
        Return Field(level, "_TimerMain")
    End Function

    ''' <summary>Steps the game for the given ticks, or until its form has closed.</summary>
    Protected Shared Sub Tick(level As Form, Optional times As Integer = 1)
        For i = 1 To times
            If level.IsDisposed Then Return
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(GameTimer(level), {EventArgs.Empty})
        Next
    End Sub

    Protected Shared Sub Press(level As Form, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Hidden).Invoke(level, {New KeyEventArgs(key)})
    End Sub

    Protected Shared Sub Release(level As Form, key As Keys)
        GetType(Control).GetMethod("OnKeyUp", Hidden).Invoke(level, {New KeyEventArgs(key)})
    End Sub

    Protected Shared Sub Type(level As Form, key As Char)
        GetType(Control).GetMethod("OnKeyPress", Hidden).Invoke(level, {New KeyPressEventArgs(key)})
    End Sub

    Protected Shared Function Field(level As Object, name As String) As Object
        Return level.GetType().GetField(name, Hidden).GetValue(level)
    End Function

    Protected Shared Sub SetField(level As Object, name As String, value As Object)
        level.GetType().GetField(name, Hidden).SetValue(level, value)
    End Sub

    ''' <summary>The aliens a level made in LoadAlien, 1 to 15.</summary>
    Protected Shared Function Aliens(level As Form) As PictureBox()
        Return CType(Field(level, "Alien"), PictureBox()).Skip(1).ToArray()
    End Function

    ''' <summary>Runs a step and answers each MsgBox it opens: a question ("...?") takes the next
    ''' reply, anything else OK. Returns the texts of the boxes in order.</summary>
    Protected Shared Function Answer(stepGame As Action, ParamArray replies As DialogResult()) As List(Of String)
        Dim texts As New List(Of String)
        Dim asked = 0
        Dim answerer As New Timer With {.Interval = 20}
        AddHandler answerer.Tick,
            Sub()
                Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.DialogResult = DialogResult.None)
                If box Is Nothing Then Return
                Dim text As String = Field(box, "msgbox_text")
                texts.Add(text)
                If Not text.EndsWith("?") Then
                    box.DialogResult = DialogResult.OK
                Else
                    box.DialogResult = If(asked < replies.Length, replies(asked), DialogResult.No)
                    asked += 1
                End If
            End Sub
        answerer.Start()
        Try
            stepGame()
        Finally
            answerer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>The open, shown form of a type, or Nothing.</summary>
    Protected Shared Function Showing(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>Puts an alien (or the boss) where the ship's shot, fired now, meets it in a few ticks.</summary>
    Protected Shared Sub PlaceAbove(target As Control, shooter As Control, Optional offset As Integer = 0)
        target.Top = shooter.Top - target.Height - 10
        target.Left = shooter.Left + offset
    End Sub

    ''' <summary>Leaves alien 1 the last one standing, 14 killed, right above a shot the ship fires now:
    ''' two ticks bring the kill.</summary>
    Protected Shared Sub AimAtTheLastAlien(level As Form)
        Dim row = Aliens(level)
        For Each a In row.Skip(1)
            a.Visible = False
        Next
        SetField(level, "Killed", 14)
        Press(level, Keys.Space)
        PlaceAbove(row(0), level.Controls("Shooter"))
    End Sub

    ''' <summary>With only alien 1 left, ticks the level 100 times, taking the alien shot away after
    ''' each, and returns how many ticks fired one.</summary>
    Protected Shared Function ShotsOfOneAlien(level As Form, shot As Control) As Integer
        For Each a In Aliens(level).Skip(1)
            a.Visible = False
        Next
        Dim fired = 0
        For i = 1 To 100
            Tick(level)
            If shot.Visible Then fired += 1
            shot.Visible = False
        Next
        Return fired
    End Function

    ''' <summary>Ticks until the shown ally has passed the left edge, and a little more: by then it
    ''' must be crossing the screen again from the right.</summary>
    Protected Shared Sub AssertTheAllyComesBack(level As Form)
        Dim ally = level.Controls("Ally")
        Dim texts = Answer(
            Sub()
                Do
                    Tick(level)
                Loop Until ally.Left < 0
                Tick(level, 10)
            End Sub)
        Assert.Empty(texts)
        Assert.True(ally.Visible)
        Assert.InRange(ally.Left, 0, level.ClientSize.Width - ally.Width)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub
End Class

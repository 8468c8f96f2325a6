Imports SpaceRaiders

''' <summary>
''' Checks the score formula of levels one to four by ending each with known counts, and that every
''' sound resource is a wave file that plays.
''' </summary>
Public Class ScoreAndSoundTests
    Inherits GameTest

    <Theory>
    <InlineData(GetType(FrmLvl1))>
    <InlineData(GetType(FrmLvl2))>
    <InlineData(GetType(FrmLvl3))>
    <InlineData(GetType(FrmLvl4))>
    Public Sub TheScoreIsKillsTimes100LessMissesTimes25AndCanGoBelowZero(levelType As Type)
        Dim level = Open(CType(Activator.CreateInstance(levelType), Form))
        SetField(level, "Killed", 1)
        SetField(level, "ShotMissed", 5)
        ' Moving alien 1 far below the ship ends the game on the next tick, with a score of 1 ×
        ' 100 − 5 × 25 = −25.
        Aliens(level)(0).Top = 1000

        Dim texts = Answer(Sub() Tick(level), DialogResult.No)

        Assert.StartsWith("Your score is -25,", texts.Last())
    End Sub

    <Fact>
    Public Sub EverySoundIsAWaveThatPlaysWithoutASoundCard()
        For Each sound In {Global.SpaceRaiders.My.Resources.Dead, Global.SpaceRaiders.My.Resources.Hit, Global.SpaceRaiders.My.Resources.Intro, Global.SpaceRaiders.My.Resources.Shot, Global.SpaceRaiders.My.Resources.Win}
            Dim header(3) As Byte
            sound.Read(header, 0, 4)
            Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(header))
            ' Read moved the stream 4 bytes on, so it is rewound before playing.
            sound.Position = 0
            Call New Microsoft.VisualBasic.Devices.Audio().Play(sound, AudioPlayMode.Background)
        Next
    End Sub
End Class

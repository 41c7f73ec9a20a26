' The rules that the jobs rest on.
Public Class RuleTests
    Inherits FormTests

    <Fact>
    Public Sub PathsTakeBothSeparatorsTheRootAndATrailingSeparator()
        ' Case is kept, and only the name after the last separator is searched, so the dot in
        ' my.music is not taken; readme has no dot and gives an empty extension.
        Assert.Equal("MP3", Car_MP3_Player.fileExtension("\Music\a.MP3"))
        Assert.Equal("wav", Car_MP3_Player.fileExtension("\/my.music/a.b.wav"))
        Assert.Equal("", Car_MP3_Player.fileExtension("\/my.music/readme"))
        Assert.Equal("a.mp3", Car_MP3_Player.fileName("\Music\a.mp3"))
        Assert.Equal("a.mp3", Car_MP3_Player.fileName("\/Music/a.mp3"))
        Assert.Equal("Music", Car_MP3_Player.folderName("Storage Card\Music"))
        Assert.Equal("Music", Car_MP3_Player.folderName("\/Music/"))
        Assert.Equal("\Storage Card", Car_MP3_Player.parentFolder("\Storage Card\Music"))
        Assert.Equal("\", Car_MP3_Player.parentFolder("\Storage Card"))
        ' noSep drops the trailing /, then lastSep of \/Music/Rock is 8, so Left keeps 7
        ' characters, \/Music; for \/Music lastSep is 2 and Left keeps the root \.
        Assert.Equal("\/Music", Car_MP3_Player.parentFolder("\/Music/Rock/"))
        Assert.Equal("\", Car_MP3_Player.parentFolder("\/Music"))
        Assert.Equal("\/Music/", Car_MP3_Player.dropVerz("\/Music"))
        Assert.Equal("\Music\", Car_MP3_Player.dropVerz("\Music\"))
        ' A lone \ already ends in a separator and is kept as it is.
        Assert.Equal("\", Car_MP3_Player.dropVerz("\"))
    End Sub

    <Fact>
    Public Sub AFolderOrTrackThatIsGoneIsNotResumed()
        f = Start("en-US", "\/Gone", "\/Gone/a.wav", "50", "False")
        ' A folder that is gone falls back to the root; a track that is gone keeps its folder, but
        ' nothing plays.
        Assert.Equal("\", Car_MP3_Player.targetDirectory)
        Assert.NotEqual("Playing", Wmp(f).status)
        Finish(f)
        f = Start("en-US", "\/Music/Rock", "\/Music/Rock/gone.wav", "50", "False")
        Assert.Equal("\/Music/Rock", Car_MP3_Player.targetDirectory)
        Assert.NotEqual("Playing", Wmp(f).status)
    End Sub

    <Fact>
    Public Sub VolumeStaysAt0And100AndSpeaksGerman()
        f = Start("de-DE", "\", "", "100", "False")
        Tap(f.PictureBox6)
        Assert.Equal(100, Wmp(f).settings.volume)
        ' Eleven steps down from 100: ten reach 0 and the eleventh stays there.
        For i = 1 To 11
            Tap(f.PictureBox7)
        Next
        Assert.Equal(0, Wmp(f).settings.volume)
        Assert.Equal("Lautst.: 0 %", f.Label1.Text)
        Tap(f.PictureBox6)
        Assert.Equal("Lautst.: 10 %", f.Label1.Text)
    End Sub
End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One test for each job of the program, through Form1.
Public Class JobTests
    Inherits FormTests

    ''' <summary>
    ''' The device root "\" is the link that Player makes in the working folder, so a path begins
    ''' with "\" and goes on with "/"; Rock holds three tracks of 6 s and notes.txt.
    ''' </summary>
    Const Rock As String = "\/Music/Rock"

    <Fact>
    Public Sub StartBringsBackTheIniAndPlaysTheLastTrack()
        ' The ini lines are folder, last track, volume and shuffle, in the order that exit writes
        ' them back; the German culture gives the German menu texts.
        f = Start("de-DE", Rock, Rock & "/02 b.wav", "30", "True")
        Dim w = Wmp(f)
        Assert.Equal("Beenden", f.MenuItem1.Text)
        Assert.Equal("Zufall", f.MenuItem9.Text)
        Assert.True(f.MenuItem9.Checked)
        Assert.Equal(30, w.settings.volume)
        Assert.Equal(Rock & "/02 b.wav", w.URL)
        Assert.Equal("Playing", w.status)
        ' While playing, the play button shows PictureBox2's image; on pause it takes
        ' PictureBox9's.
        Assert.Same(f.PictureBox2.Image, f.PictureBox1.Image)
        ' Three, not four: notes.txt stays out of the playlist, and pp is the zero-based index of
        ' the playing track in it.
        Assert.Equal(3, Car_MP3_Player.maxp)
        Assert.Equal(w.URL, Car_MP3_Player.playlist(Car_MP3_Player.pp))
        Assert.Equal(48, f.ImageList1.ImageSize.Width)
        Assert.True(f.Timer1.Enabled)
        Dim key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Torvirel\Car MP3 Player.Net")
        Assert.Equal(Car_MP3_Player.apath() & "car mp3 player.exe", key.GetValue("Path"))
        Assert.Equal("1.3", key.GetValue("Version"))
        ' The playlist is the last track's folder, also where the list was last browsed elsewhere.
        Finish(f)
        f = Start("de-DE", "\/Music/Jazz", Rock & "/02 b.wav", "30", "True")
        Assert.Equal(3, Car_MP3_Player.maxp)
        Assert.Equal(Rock & "/02 b.wav", Car_MP3_Player.playlist(Car_MP3_Player.pp))
    End Sub

    <Fact>
    Public Sub StartWithoutIniIsAtTheRootAndPlaysNothing()
        f = Start("en-US")
        Assert.Equal("Exit", f.MenuItem1.Text)
        Assert.Equal("Shuffle", f.MenuItem9.Text)
        Assert.Equal("\", Car_MP3_Player.targetDirectory)
        Assert.NotEqual("Playing", Wmp(f).status)
    End Sub

    <Fact>
    Public Sub LayoutFollowsTheWindowsShape()
        f = Start("en-US")
        ' Landscape: the list spans the full width, and the exit button and the time label are
        ' hidden; portrait brings both back and the list spans the full height.
        f.ClientSize = New Drawing.Size(320, 240)
        Assert.Equal(f.Width, f.ListView1.Width)
        Assert.False(f.PictureBox11.Visible)
        Assert.False(f.Label4.Visible)
        f.ClientSize = New Drawing.Size(240, 320)
        Assert.Equal(f.Height, f.ListView1.Height)
        Assert.True(f.PictureBox11.Visible)
        Assert.True(f.Label4.Visible)
    End Sub

    <Fact>
    Public Sub BrowseGoesDownUpToTheRootAndCancels()
        f = Start("en-US")
        Tap(f.PictureBox4)
        Assert.True(f.ListView1.Visible)
        ' Entries read text|image index; at the root they are Cancel, My Pocket PC and the root's
        ' folders.
        Assert.Equal({"Cancel|6", "My Pocket PC|0", "/Music|1"}, Items(f))
        TapItem(f, "My Pocket PC")
        TapItem(f, "/Music")
        ' Below the root a .. entry follows Cancel; the entries after those two are sorted so the
        ' check does not rest on their listing order.
        Assert.Equal({"Cancel|6", "..|5", "Jazz|1", "Rock|1"}, Items(f).Take(2).Concat(Items(f).Skip(2).OrderBy(Function(s) s)))
        TapItem(f, "Rock")
        Assert.Equal(Rock, Car_MP3_Player.lastdir)
        ' Tracks get image 4 and other files image 3.
        Assert.Equal({"01 a.wav|4", "02 b.wav|4", "03 c.wav|4", "notes.txt|3"}, Items(f).Skip(2).OrderBy(Function(s) s))
        ' A file that is not a track neither plays nor closes the list.
        TapItem(f, "notes.txt")
        Assert.True(f.ListView1.Visible)
        Assert.NotEqual("Playing", Wmp(f).status)
        ' Two steps up from Rock reach the root, where My Pocket PC is again the entry after
        ' Cancel.
        TapItem(f, "..")
        TapItem(f, "..")
        Assert.Equal("\", Car_MP3_Player.lastdir)
        Assert.Equal("My Pocket PC", Items(f)(1).Split("|"c)(0))
        TapItem(f, "Cancel")
        Assert.False(f.ListView1.Visible)
        Tap(f.PictureBox4)
        f.MenuItem8.PerformClick()
        Assert.False(f.ListView1.Visible)
    End Sub

    <Fact>
    Public Sub PickingATrackPlaysItWithItsFolderAsPlaylist()
        f = Start("en-US", "\/Music")
        Tap(f.PictureBox4)
        TapItem(f, "Rock")
        TapItem(f, "02 b.wav")
        Assert.False(f.ListView1.Visible)
        Assert.Equal(Rock & "/02 b.wav", Wmp(f).URL)
        Assert.Equal("Playing", Wmp(f).status)
        ' place is one-based, as Label2 shows it; the label changes while events run, hence the
        ' wait.
        Dim place = Array.IndexOf(Car_MP3_Player.playlist, Wmp(f).URL) + 1
        Assert.True(WaitFor(Function() f.Label2.Text.StartsWith(place & "/3 "), 1500))
    End Sub

    <Fact>
    Public Sub PlayPauseToggles()
        f = Start("en-US", Rock, Rock & "/01 a.wav", "50", "False")
        Tap(f.PictureBox1)
        Assert.Equal("Paused", Wmp(f).status)
        Assert.Same(f.PictureBox9.Image, f.PictureBox1.Image)
        Tap(f.PictureBox1)
        Assert.Equal("Playing", Wmp(f).status)
        Assert.Same(f.PictureBox2.Image, f.PictureBox1.Image)
    End Sub

    <Fact>
    Public Sub StopStopsAndPlayStartsAgain()
        f = Start("en-US", Rock, Rock & "/01 a.wav", "50", "False")
        Tap(f.PictureBox3)
        Assert.Equal("Stopped", Wmp(f).status)
        Assert.Equal(0, Wmp(f).controls.currentPosition)
        Tap(f.PictureBox1)
        Assert.Equal("Playing", Wmp(f).status)
    End Sub

    <Fact>
    Public Sub NextWrapsAfterTheLast()
        f = Start("en-US", Rock, Rock & "/01 a.wav", "50", "False")
        ' With first = 2 the three taps give indexes 0, 1 and 2: the first tap wraps past the end
        ' and the third comes back to the starting track.
        Dim first = Car_MP3_Player.pp
        For i = 1 To 3
            Tap(f.PictureBox10)
            Assert.Equal(Car_MP3_Player.playlist((first + i) Mod 3), Wmp(f).URL)
            Assert.Equal("Playing", Wmp(f).status)
        Next
    End Sub

    <Fact>
    Public Sub NextWithShufflePicksAtRandomFromThePlaylist()
        f = Start("en-US", Rock, Rock & "/01 a.wav", "50", "True")
        Dim seen As New HashSet(Of String)
        For i = 1 To 30
            Tap(f.PictureBox10)
            seen.Add(Wmp(f).URL)
        Next
        ' Thirty taps must reach more than one track, and Subset checks that each URL seen is
        ' among the first three entries; Take(3) leaves out any further slots of the array.
        Assert.True(seen.Count > 1)
        Assert.Subset(New HashSet(Of String)(Car_MP3_Player.playlist.Take(3)), seen)
    End Sub

    <Fact>
    Public Sub ShuffleTogglesAndIsSavedAtOnce()
        f = Start("en-US", Rock, Rock & "/01 a.wav", "50", "False")
        f.MenuItem9.PerformClick()
        Assert.True(f.MenuItem9.Checked)
        Assert.Equal("True", File.ReadAllLines(Ini)(3))
        f.MenuItem9.PerformClick()
        Assert.Equal("False", File.ReadAllLines(Ini)(3))
    End Sub

    <Fact>
    Public Sub MuteToggles()
        f = Start("en-US")
        Tap(f.PictureBox8)
        Assert.True(Wmp(f).settings.mute)
        Tap(f.PictureBox8)
        Assert.False(Wmp(f).settings.mute)
    End Sub

    <Fact>
    Public Sub VolumeStepsByTenAfterRounding()
        ' From 47 one step down gives 40, and two steps up from 40 reach 60.
        f = Start("en-US", Rock, "", "47", "False")
        Tap(f.PictureBox7)
        Assert.Equal(40, Wmp(f).settings.volume)
        Assert.Equal("Loudness: 40 %", f.Label1.Text)
        Tap(f.PictureBox6)
        Tap(f.PictureBox6)
        Assert.Equal(60, Wmp(f).settings.volume)
    End Sub

    <Fact>
    Public Sub StatusLineCountsUp()
        f = Start("en-US", "\/Music/Jazz", "\/Music/Jazz/x.wav", "50", "False")
        ' Label4 holds mm:ss, so the string comparison orders times; Label2 reads place/count,
        ' position and, after the bar, the length, 01:00 for Jazz's 60 s track (60 \ 60 = 1, 60
        ' Mod 60 = 0).
        Assert.True(WaitFor(Function() f.Label4.Text >= "00:02", 4000))
        Assert.Equal("Playing", f.Label1.Text)
        Assert.Equal("x.wav", f.Label3.Text)
        Assert.Matches("^1/1 00:0[2-9]\|01:00$", f.Label2.Text)
    End Sub

    <Fact>
    Public Sub NearTheEndTheNextTrackStarts()
        f = Start("en-US", Rock, Rock & "/03 c.wav", "50", "False")
        Dim following = Car_MP3_Player.playlist((Car_MP3_Player.pp + 1) Mod 3)
        ' The track lasts 6 s but the wait ends after 4 s, so the following playlist entry must
        ' start before the end is reached.
        Assert.True(WaitFor(Function() Wmp(f).URL <> Rock & "/03 c.wav", 4000))
        Assert.Equal(following, Wmp(f).URL)
        Assert.Equal("Playing", Wmp(f).status)
        ' A track whose length reads 0, as while it is still opening, is not skipped.
        Finish(f)
        Directory.CreateDirectory(Root & "/Opening")
        File.WriteAllText(Root & "/Opening/a.mp3", "") : File.WriteAllText(Root & "/Opening/b.mp3", "")
        f = Start("en-US", "\/Opening", "\/Opening/a.mp3", "50", "False")
        ' The folder goes once the form has started, so the root listing that the browse test
        ' expects stays as it was.
        Directory.Delete(Root & "/Opening", True)
        ' Media gives these empty files a length of 0; for 2.5 s the URL must still be a.mp3.
        Assert.False(WaitFor(Function() Wmp(f).URL <> "\/Opening/a.mp3", 2500))
    End Sub

    ''' <summary>
    ''' Unlike the module's declaration, this one sends no input and takes the 12-byte block back as
    ''' a Byte array.
    ''' </summary>
    <DllImport("coredll")>
    Private Shared Function ExtEscape(ByVal hdc As IntPtr, ByVal nEscape As Integer, ByVal cbInput As Integer, ByVal lpszInData As IntPtr, ByVal cbOutput As Integer, ByVal lpszOutData() As Byte) As Integer
    End Function
    <DllImport("coredll")>
    Private Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
    End Function

    <Fact>
    Public Sub DisplayOffSwitchesTheDisplayAndTheMusicGoesOn()
        f = Start("en-US", Rock, Rock & "/01 a.wav", "50", "False")
        Tap(f.PictureBox5)
        Dim vpm(11) As Byte
        Assert.Equal(1, ExtEscape(GetDC(IntPtr.Zero), 6148, 0, IntPtr.Zero, 12, vpm))
        ' The third Int32 of the block read back is the power state that VideoOff_On writes, 4 for
        ' off; playback goes on meanwhile.
        Assert.Equal(4, BitConverter.ToInt32(vpm, 8))
        Assert.Equal("Playing", Wmp(f).status)
    End Sub

    <Fact>
    Public Sub InfoShowsNameVersionAndMaker()
        f = Start("en-US")
        Dim shown As String = Nothing
        ' MsgBox blocks inside PerformClick until the box closes, so this timer reads the box's
        ' text from its non-public field msgbox_text and closes every form other than f.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If box IsNot f Then
                                            shown = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                                            box.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        f.MenuItem4.PerformClick()
        closer.Dispose()
        Assert.Contains("Car MP3 Player.Net", shown)
        Assert.Contains("1.3", shown)
        Assert.Contains("by Torvirel", shown)
    End Sub

    <Theory>
    <InlineData("tmail", "mailto:info@torvirel.example")>
    <InlineData("iexplore", "http://www.torvirel.example/")>
    Public Sub HelpStartsMailOrBrowserWithTheMakersAddress(ByVal program As String, ByVal address As String)
        f = Start("en-US")
        ' The log is deleted first so that an old one cannot pass; the test expects the started
        ' program to write its argument there, and the pause lets that writing finish before the
        ' read.
        File.Delete(program & ".log")
        If program = "tmail" Then f.MenuItem5.PerformClick() Else f.MenuItem6.PerformClick()
        Assert.True(WaitFor(Function() File.Exists(program & ".log"), 5000))
        Threading.Thread.Sleep(200)
        Assert.Equal(address, File.ReadAllText(program & ".log").Trim())
    End Sub

    <Fact>
    Public Sub ExitSavesTheIniClosesThePlayerAndTheWindow()
        ' Both exits are tried; the lambdas read f when they run, so each acts on the form started
        ' in that pass.
        For Each tapExit As Action In {Sub() f.MenuItem1.PerformClick(), Sub() Tap(f.PictureBox11)}
            f = Start("en-US", Rock, Rock & "/02 b.wav", "70", "False")
            ' Checked is set directly, leaving False in the ini, so the True read back shows that
            ' exit saves the current state.
            f.MenuItem9.Checked = True
            Dim w = Wmp(f)
            tapExit()
            Assert.Equal({Rock, Rock & "/02 b.wav", "70", "True"}, File.ReadAllLines(Ini))
            Assert.NotEqual("Playing", w.status)
            Assert.True(f.IsDisposed)
        Next
        ' What was saved comes back at the next start.
        f = Start("en-US", File.ReadAllLines(Ini))
        Assert.Equal(70, Wmp(f).settings.volume)
        Assert.True(f.MenuItem9.Checked)
        Assert.Equal(Rock & "/02 b.wav", Wmp(f).URL)
    End Sub
End Class

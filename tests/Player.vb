' Helpers: a device root of made folders and tracks, and Form1 started as the program starts it.
Module Player
    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkpath As String) As Integer

    Public ReadOnly Ini As String = Car_MP3_Player.apath() & "MP3 Player.ini"
    Public ReadOnly Root As String = MakeRoot()

    ' The device's root "\" stands as a link named "\" in the working folder, pointing at Root:
    ' Music holds Rock (three tracks of 6 s and a text file) and Jazz (one track of 60 s).
    Private Function MakeRoot() As String
        Dim r = Path.Combine(Car_MP3_Player.apath(), "root")
        If Directory.Exists(r) Then Directory.Delete(r, True)
        Directory.CreateDirectory(r & "/Music/Rock")
        Directory.CreateDirectory(r & "/Music/Jazz")
        For Each name In {"01 a.wav", "02 b.wav", "03 c.wav"}
            WriteTrack(r & "/Music/Rock/" & name, 6)
        Next
        File.WriteAllText(r & "/Music/Rock/notes.txt", "")
        WriteTrack(r & "/Music/Jazz/x.wav", 60)
        File.Delete("\")
        symlink(r, "\")
        Return r
    End Function

    ' A silent PCM wave file of 1000 samples a second.
    Private Sub WriteTrack(ByVal p As String, ByVal seconds As Integer)
        Using b As New BinaryWriter(File.Create(p))
            b.Write("RIFF".ToCharArray()) : b.Write(36 + 1000 * seconds) : b.Write("WAVEfmt ".ToCharArray())
            b.Write(16) : b.Write(CShort(1)) : b.Write(CShort(1)) : b.Write(1000) : b.Write(1000) : b.Write(CShort(1)) : b.Write(CShort(8))
            b.Write("data".ToCharArray()) : b.Write(1000 * seconds) : b.Write(New Byte(1000 * seconds - 1) {})
        End Using
    End Sub

    ' Starts Form1 as a new run of the program would, with these ini lines (none: no ini).
    Function Start(ByVal culture As String, ByVal ParamArray iniLines() As String) As Car_MP3_Player.Form1
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(culture)
        If iniLines.Length = 0 Then File.Delete(Ini) Else File.WriteAllLines(Ini, iniLines)
        Car_MP3_Player.targetDirectory = Nothing : Car_MP3_Player.dropfile = Nothing : Car_MP3_Player.lastdir = Nothing
        Car_MP3_Player.ps = False : Car_MP3_Player.pp = 0 : Car_MP3_Player.maxp = 0 : Car_MP3_Player.playlist = Nothing
        Dim f As New Car_MP3_Player.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Sub Finish(ByVal f As Car_MP3_Player.Form1)
        f.Timer1.Enabled = False
        f.Dispose()
    End Sub

    Function Wmp(ByVal f As Car_MP3_Player.Form1) As WMPLib.WindowsMediaPlayer
        Return f.GetType().GetField("w", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ' A tap on a control, as its click.
    Sub Tap(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ' A tap on the list's entry of this text.
    Sub TapItem(ByVal f As Car_MP3_Player.Form1, ByVal text As String)
        Dim lv = f.ListView1
        lv.SelectedItems.Clear()
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = text).Selected = True
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Function Items(ByVal f As Car_MP3_Player.Form1) As String()
        Return f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.ImageIndex).ToArray()
    End Function

    ' Lets the window's timer run until done() holds, or the time is up.
    Function WaitFor(ByVal done As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim t = Stopwatch.StartNew()
        Do Until done()
            If t.ElapsedMilliseconds > ms Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function
End Module

' Each test starts its own window in f, which is closed after it.
Public MustInherit Class FormTests
    Implements IDisposable

    Protected f As Car_MP3_Player.Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then Finish(f)
    End Sub
End Class

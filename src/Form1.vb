' Runs a media player form around one Windows Media Player object. It browses folders in a list
' view, builds a playlist from the media files in the chosen file's folder, and plays, pauses,
' skips and sets the volume through picture-box buttons. On load it lays out the form, applies the
' language and reads the settings file with lesen, resuming the remembered file if it still
' exists. LoadTree and readFiles set each list item's ImageIndex, and ListView1_ItemActivate
' chooses its action from it. The shared playlist, maxp, pp and dropfile tie playlistx to the next
' button and to the timer's automatic advance, and speichern writes the four settings lines that
' lesen reads, in the same order.
Imports System.IO

Partial Public Class Form1
    ''' <summary>
    ''' The one player instance that every handler drives; the exit handlers close it and set it to
    ''' Nothing, so nothing may use it after them.
    ''' </summary>
    Dim w As WMPLib.WindowsMediaPlayer = New WMPLib.WindowsMediaPlayerClass
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        app = "Car MP3 Player.Net"
        exe = "car mp3 player.exe"
        ver = "1.3"

        Share = True

        display()
        initsprache()

        ' ListView1_ItemActivate reacts to taps only while pIndex is 0.
        pIndex = 0

        Call lesen()
        vgax()

        Power = True
        ' The timer starts only after lesen, so its first tick already sees the restored file,
        ' playlist and track index.
        Timer1.Enabled = True

        sharereg()

    End Sub

    Sub vgax()
        ' When vga() returns True, the play image box grows to 64 by 64 and the list icons to 96
        ' by 96; otherwise the designer sizes stay.
        If vga() = True Then
            PictureBox2.Width = 64
            PictureBox2.Height = 64

            Dim z As Size
            z.Width = 96
            z.Height = 96

            ImageList1.ImageSize = z
        End If

    End Sub

    Sub initsprache()
        readSprache()

        ' Only the value 0 keeps the designer's German texts; any other value switches the menu to
        ' English, while other methods test for 1 explicitly.
        If Sprache = 0 Then
            'deutsch
            Exit Sub
        End If

        ' english
        'buttons
        MenuItem1.Text = "Exit"
        MenuItem2.Text = "Menu"
        MenuItem3.Text = "Help"
        MenuItem9.Text = "Shuffle"
    End Sub

    Sub display()
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""

        ListView1.Left = 0
        ListView1.Top = 0
        ListView1.Width = Width
        ListView1.Height = Height - ListView1.Top

        ListView1.Columns(0).Width = Width - 24

        Dim myTmp
        myTmp = Width / Height

        ' Width divided by Height is at least 1 for square or landscape forms, which hide the
        ' extra exit button and position label; for example 240 by 320 gives 0.75 and shows them.
        ' Form1_Resize calls display again, so this follows each resize.
        If myTmp >= 1 Then
            PictureBox11.Visible = False
            Label4.Visible = False
        Else
            PictureBox11.Visible = True
            Label4.Visible = True
        End If

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        On Error Resume Next

        ' Settings are saved first because speichern reads the volume from w, which is gone after
        ' the next two lines.
        speichern()
        w.close()
        w = Nothing

        GC.Collect()
        Me.Close()
    End Sub

    Public Sub lesen()
        'ini
        On Error Resume Next

        Pfad = apath()

        ' The lines are read in the order speichern writes them; with On Error Resume Next a
        ' missing file skips each read and leaves the current values.
        Dim reader As StreamReader = File.OpenText(Pfad & "MP3 Player.ini")
        targetDirectory = reader.ReadLine
        dropfile = reader.ReadLine
        w.settings.volume = reader.ReadLine
        MenuItem9.Checked = reader.ReadLine
        reader.Close()

        ' A remembered folder that no longer exists falls back to the root folder.
        If Directory.Exists(targetDirectory) = False Then
            targetDirectory = "\"
        End If

        ' The playlist is built before playback so playlistx can set pp to this file's position;
        ' ps = True matches the play image shown.
        If File.Exists(dropfile) = True Then
            verz = parentFolder(dropfile)
            playlistx()
            w.URL = dropfile
            w.controls.play()
            PictureBox1.Image = PictureBox2.Image
            ps = True
        End If
    End Sub

    Public Sub speichern()

        'ini
        On Error Resume Next

        Pfad = apath()

        ' File.CreateText replaces any earlier file, so all four lines are written each time, in
        ' the order lesen expects.
        Dim writer As StreamWriter = File.CreateText(Pfad & "MP3 Player.ini")
        writer.WriteLine(targetDirectory)
        writer.WriteLine(dropfile)
        writer.WriteLine(w.settings.volume)
        writer.WriteLine(MenuItem9.Checked)
        writer.Flush()
        writer.Close()

    End Sub

    Private Sub ListView1_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.ItemActivate
        On Error Resume Next

        Dim a
        a = ListView1.SelectedIndices(0)
        ' Taps are ignored while Power is False, which LoadTree and the folder branch set while
        ' the list is rebuilt.
        If pIndex = 0 Then

            On Error Resume Next
            If Power = False Then Exit Sub


            Dim b
            ' b is the tapped name. ImageIndex then picks the action: 3 is a non-media file, 0 the
            ' device entry, 6 Cancel, 4 a media file, and anything else, 5 for .. or 1 and 2 for
            ' folders, falls through to navigation.
            b = ListView1.Items(a).Text
            If Err.Number <> 0 Then
                Exit Sub
            End If

            'empty entry
            If ListView1.Items(a).ImageIndex = 3 Then
                Exit Sub
            End If

            'device entry
            If ListView1.Items(a).ImageIndex = 0 Then
                Exit Sub
            End If

            'cancel
            If ListView1.Items(a).ImageIndex = 6 Then
                ListView1.Visible = False
                Exit Sub
            End If


            'file
            If ListView1.Items(a).ImageIndex = 4 Then
                ListView1.Visible = False
                Refresh()

                ' verz was set by readFiles to the listed folder, so joining it with the name
                ' gives the full path, which playlistx then looks for to set pp.
                dropfile = verz & b

                playlistx()
                w.URL = dropfile
                w.controls.play()
                ps = True

                PictureBox1.Image = PictureBox2.Image
                Exit Sub
            End If

            'dir
            Power = False
            mouse(11)

            ' Going up takes the parent of lastdir; going down appends the tapped name to lastdir
            ' as returned by dropVerz. LoadTree lists targetDirectory and copies it back into
            ' lastdir.
            If b = ".." Then
                'cdUp
                olddir = dropVerz(parentFolder(lastdir))
                lastdir = olddir
            Else
                'cdDown
                olddir = dropVerz(lastdir)
                lastdir = dropVerz(lastdir) & b
            End If

            targetDirectory = lastdir
            LoadTree()
            Power = True
        End If
    End Sub

    Public Sub LoadTree()
        On Error Resume Next

        Dim a

        mouse(11)
        Power = False

        ' Items are added in a fixed order: Cancel at index 0, then .. or the device entry, then
        ' subfolders, then files; index 0 is selected at the end.
        ListView1.Items.Clear()

        lastdir = targetDirectory
        Dirx(lastdir)

        If Sprache = 0 Then
            Geraet = "Mein " & "Pocket PC"
        Else
            Geraet = "My " & "Pocket PC"
        End If

        ListView1.Columns(0).Text = folderName(lastdir)

        Dim lvi5 As System.Windows.Forms.ListViewItem = _
           New System.Windows.Forms.ListViewItem()

        ' Only Sprache values 0 and 1 give the Cancel entry a text.
        If Sprache = 0 Then
            lvi5.Text = "Abbrechen"
        End If
        If Sprache = 1 Then
            lvi5.Text = "Cancel"
        End If
        lvi5.ImageIndex = 6
        ListView1.Items.Add(lvi5)

        'parent
        If lastdir <> "\" Then
            Dim lvi2 As System.Windows.Forms.ListViewItem = _
               New System.Windows.Forms.ListViewItem()
            lvi2.Text = ".."
            lvi2.ImageIndex = 5
            ListView1.Items.Add(lvi2)
        Else
            Dim lvi2 As System.Windows.Forms.ListViewItem = _
               New System.Windows.Forms.ListViewItem()
            lvi2.Text = Geraet
            lvi2.ImageIndex = 0
            ListView1.Items.Add(lvi2)
        End If

        Dim dirp As System.Windows.Forms.ListViewItem
        Dim myImg

        'directories
        For a = 1 To maxx
            If DriveExist(startfolder(a)) = True Then
                myImg = 2
            Else
                myImg = 1
            End If


            dirp = New System.Windows.Forms.ListViewItem()

            ' At the root the entry shows the stored folder path; below the root it shows only the
            ' last folder name.
            If lastdir = "\" Then
                dirp.Text = startfolder(a)
            Else
                dirp.Text = folderName(startfolder(a))
            End If

            dirp.ImageIndex = myImg
            ListView1.Items.Add(dirp)
        Next

        readFiles(lastdir)

        ListView1.Items(0).Selected = True
        ListView1.Visible = True
        ListView1.Focus()

        mouse(0)
        Power = True
    End Sub

    Sub Dirx(ByVal pathx As String)
        ' A trailing backslash is removed except from the root itself; for example \Music\ becomes
        ' \Music.
        If pathx <> "\" Then
            If Mid(pathx, Len(pathx), 1) = "\" Then
                pathx = Mid(pathx, 1, Len(pathx) - 1)
            End If
        End If

        Dim folder As String

        ' A folder that is gone lists no subfolders.
        maxx = 0
        If Directory.Exists(pathx) = False Then Exit Sub
        Dim folders() As String = Directory.GetDirectories(pathx, "*.*")
        Dim a = 0
        For Each folder In folders
            a = a + 1
            ' startfolder is filled from index 1, leaving index 0 unused. Mid from position 2
            ' drops the leading backslash, so \Music\Rock is stored as Music\Rock, and keeps at
            ' most 255 characters.
            ReDim Preserve startfolder(a)
            startfolder(a) = Mid(folder, 2, 255)
        Next folder
        maxx = a
    End Sub

    Sub readFiles(ByVal target As String)
        ' A missing folder falls back to the root and also resets targetDirectory, so the next
        ' LoadTree starts there.
        If Directory.Exists(target) = False Then
            target = "\"
            targetDirectory = "\"
        End If

        ' verz is the prefix that ListView1_ItemActivate joins with a tapped file name.
        verz = dropVerz(target)

        Label3.Text = target
        Refresh()
        mouse(11)

        Dim filePath As String
        Dim files() As String = Directory.GetFiles(target, "*.*")

        For Each filePath In files
            Dim fileItem As System.Windows.Forms.ListViewItem
            fileItem = New System.Windows.Forms.ListViewItem()

            ListView1.Items.Add(fileItem)

            Dim d3 As String = LCase(fileExtension(filePath))

            ' The extension is lowercased so MP3 and mp3 match; this list must stay the same as
            ' the one in playlistx, or files shown as playable would be missing from the playlist.
            If d3 = "mp3" _
            OrElse d3 = "wma" _
            OrElse d3 = "asf" _
            OrElse d3 = "wpl" _
            OrElse d3 = "mp2" _
            OrElse d3 = "wav" _
            OrElse d3 = "mid" _
            Then
                fileItem.ImageIndex = 4
            Else
                fileItem.ImageIndex = 3
            End If

            fileItem.Text = fileName(filePath)

        Next filePath

        mouse(0)

    End Sub

    Sub playlistx()

        mouse(11)

        Dim filePath As String
        Dim d3 As String
        Dim q

        Dim files() As String = Directory.GetFiles(verz, "*.*")
        q = 0
        ' Growing from one slot to q slots leaves one spare slot at the end; tracks sit at indices
        ' 0 through maxp minus 1. For example media files a, b, c with dropfile b give playlist(0)
        ' to playlist(2), maxp 3 and pp 1.
        ReDim playlist(0)

        For Each filePath In files

            d3 = LCase(fileExtension(filePath))

            If d3 = "mp3" _
                   OrElse d3 = "wma" _
                   OrElse d3 = "asf" _
                   OrElse d3 = "wpl" _
                   OrElse d3 = "mp2" _
                   OrElse d3 = "wav" _
                   OrElse d3 = "mid" _
               Then

                q = q + 1
                ReDim Preserve playlist(q)
                playlist(q - 1) = filePath

                ' The match ignores case. When no file matches, pp keeps its previous value unless
                ' the folder holds no media files.
                If LCase(filePath) = LCase(dropfile) Then
                    pp = q - 1
                End If

            End If
        Next filePath

        maxp = q

        If maxp = 0 Then
            pp = 0
        End If

        If maxp > 0 Then
            Label1.Text = "Playlist OK"
        End If

        mouse(0)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        LoadTree()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        On Error Resume Next

        ' ps records whether playback should run; the play image comes from PictureBox2 and the
        ' pause image from PictureBox9.
        ps = Not (ps)

        If ps = True Then
            'start
            w.controls.play()
            PictureBox1.Image = PictureBox2.Image
        Else
            'pause
            w.controls.pause()
            PictureBox1.Image = PictureBox9.Image
        End If

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        'stop
        On Error Resume Next

        w.controls.stop()
        PictureBox1.Image = PictureBox9.Image
        ' Clearing ps makes the next tap on PictureBox1 resume with play.
        ps = False
    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        On Error Resume Next
        ' +1
        If MenuItem9.Checked = False Then
            'normal
            pp = pp + 1

            ' Sequential mode wraps past the last track: with maxp 3, pp 2 becomes 3 and then 0.
            If pp >= maxp Then
                pp = 0
            End If
        Else
            'random
            Randomize()
            ' Int of maxp times Rnd gives 0 through maxp minus 1 and may pick the current track
            ' again. Timer1_Tick repeats this logic, and both copies must stay the same.
            pp = CInt(Int(maxp * Rnd()))
        End If

        dropfile = playlist(pp)
        w.URL = dropfile
        w.controls.play()

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
        'mute
        On Error Resume Next
        w.settings.mute = Not (w.settings.mute)
    End Sub

    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
        'vko -
        On Error Resume Next

        Dim volume As Integer
        volume = w.settings.volume
        ' Rounds the volume up to a ten before stepping down. For example, 47 gives 50, and the
        ' new volume is 40. At 0 the volume stays put.
        volume = Math.Ceiling(volume / 10) * 10
        If volume <= 0 Then Exit Sub

        w.settings.volume = volume - 10

        ' Disabling and re-enabling the timer restarts its interval, so the volume text stays in
        ' Label1 for a full tick before Timer1_Tick shows the player status again.
        Timer1.Enabled = False

        If Sprache = 0 Then
            Label1.Text = "Lautst.: " & w.settings.volume & " %"
        End If

        If Sprache = 1 Then
            Label1.Text = "Loudness: " & w.settings.volume & " %"
        End If

        Timer1.Enabled = True

    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        'vkoo +
        On Error Resume Next

        Dim volume As Integer
        volume = w.settings.volume
        ' Same rounding as the minus button. For example, 88 gives 90, and the new volume is 100.
        ' 93 rounds to 100, which stops the step below.
        volume = Math.Ceiling(volume / 10) * 10

        ' Only rounded values up to 90 pass this check, so a step never sets more than 100.
        If volume >= 99 Then Exit Sub

        w.settings.volume = volume + 10

        Timer1.Enabled = False

        If Sprache = 0 Then
            Label1.Text = "Lautst.: " & w.settings.volume & " %"
        End If

        If Sprache = 1 Then
            Label1.Text = "Loudness: " & w.settings.volume & " %"
        End If

        Timer1.Enabled = True
    End Sub


    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        VideoOff_On(0, False)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        Label1.Text = w.status
        Label3.Text = fileName(dropfile)
        ' The track number counts from 1; for example pp 0 and maxp 3 show 1/3, then elapsed time
        ' and total length.
        Label2.Text = pp + 1 & "/" & maxp & " " & w.controls.currentPositionString & "|" & w.controls.currentItem.durationString
        Label4.Text = w.controls.currentPositionString

        'automatisches next
        Dim position
        position = CInt(w.controls.currentPosition)
        Dim duration
        duration = CInt(w.controls.currentItem.duration)

        ' Runs once per 1000 ms tick. It moves to the next track when the whole-second position is
        ' within 4 seconds of the rounded duration. A duration of 0, while nothing is loaded or a
        ' file is still opening, does not move on.
        If duration > 0 AndAlso position >= duration - 4 Then
            ' The shuffle menu item chooses between the same sequential and random steps as
            ' PictureBox10_Click.
            If MenuItem9.Checked = False Then
                'normal
                pp = pp + 1

                If pp >= maxp Then
                    pp = 0
                End If
            Else
                'random
                Randomize()
                pp = CInt(Int(maxp * Rnd()))
            End If

            dropfile = playlist(pp)
            w.URL = dropfile
            w.controls.play()

        End If
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ListView1.Visible = False
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Programminfo()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        mailTorvirel()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        wwwTorvirel()
    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then
        End If

        If e.KeyCode = Keys.Down Then
        End If

        If e.KeyCode = Keys.Left Then
        End If

        If e.KeyCode = Keys.Right Then
        End If

        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        'beenden
        On Error Resume Next

        ' As in MenuItem1_Click, settings are saved before the player is closed and released.
        speichern()
        w.close()
        w = Nothing

        GC.Collect()
        Me.Close()
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        display()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        MenuItem9.Checked = Not (MenuItem9.Checked)

        ' Saving at once keeps the shuffle state in the settings file even if the program is not
        ' left through its exit commands.
        Call speichern()
    End Sub

End Class

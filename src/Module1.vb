Module Module1
    ' Shared state of Form1.
    Public app, exe, ver, Pfad, targetDirectory, dropfile, verz, lastdir, olddir, Geraet As String
    Public Share, Power, ps As Boolean
    ' Sprache: 0 German, 1 English. pp is the playing track's place in playlist, maxp the
    ' number of tracks; maxx is the number of folders in startfolder, from index 1.
    Public Sprache, pIndex, maxx, pp, maxp As Integer
    Public startfolder() As String
    Public playlist() As String

    ' The maker's real addresses are not in the files; these are placeholders.
    Const mailAddress As String = "info@torvirel.example"
    Const webPage As String = "http://www.torvirel.example/"

    Const SETPOWERMANAGEMENT As Integer = 6147

    Private Declare Function GetDC Lib "coredll" (ByVal hwnd As IntPtr) As IntPtr
    Private Declare Function ReleaseDC Lib "coredll" (ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Integer
    Private Declare Function ExtEscape Lib "coredll" (ByVal hdc As IntPtr, ByVal nEscape As Integer, ByVal cbInput As Integer, ByVal lpszInData() As Byte, ByVal cbOutput As Integer, ByVal lpszOutData As IntPtr) As Integer

    Sub readSprache()
        If Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "de" Then
            Sprache = 0
        Else
            Sprache = 1
        End If
    End Sub

    ' The program's own folder, with a trailing separator.
    Function apath() As String
        Return IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & IO.Path.DirectorySeparatorChar
    End Function

    ' True on a VGA screen of 192 dpi, twice the 96 dpi that the form was laid out for.
    Function vga() As Boolean
        Dim g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        vga = g.DpiX >= 192
        g.Dispose()
    End Function

    ' 11 shows the wait cursor, 0 the normal one.
    Sub mouse(ByVal n As Integer)
        If n = 11 Then
            Cursor.Current = Cursors.WaitCursor
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ' Paths use "\" on the device and "/" under Mono, so both count as separators.
    Private Function lastSep(ByVal pathx As String) As Integer
        Return Math.Max(InStrRev(pathx, "\"), InStrRev(pathx, "/"))
    End Function

    Private Function noSep(ByVal pathx As String) As String
        If Len(pathx) > 1 AndAlso lastSep(pathx) = Len(pathx) Then Return Left(pathx, Len(pathx) - 1)
        Return pathx
    End Function

    ' The file's name with its extension.
    Function fileName(ByVal pathx As String) As String
        Return Mid(pathx, lastSep(pathx) + 1)
    End Function

    ' The extension, without its dot.
    Function fileExtension(ByVal pathx As String) As String
        Dim name As String = fileName(pathx)
        If InStr(name, ".") = 0 Then Return ""
        Return Mid(name, InStrRev(name, ".") + 1)
    End Function

    ' The last folder's name.
    Function folderName(ByVal pathx As String) As String
        Return fileName(noSep(pathx))
    End Function

    ' The parent folder; the root "\" under the root's folders.
    Function parentFolder(ByVal pathx As String) As String
        pathx = noSep(pathx)
        If lastSep(pathx) <= 1 Then Return "\"
        Return Left(pathx, lastSep(pathx) - 1)
    End Function

    ' The folder with one trailing separator, the same one that Directory.GetFiles puts in.
    Function dropVerz(ByVal pathx As String) As String
        If lastSep(pathx) = Len(pathx) Then Return pathx
        Return pathx & IO.Path.DirectorySeparatorChar
    End Function

    ' folder is stored without the root "\". The device marks a storage card, a folder in its
    ' root, with the Temporary attribute.
    Function DriveExist(ByVal folder As String) As Boolean
        Try
            Return (IO.File.GetAttributes("\" & folder) And IO.FileAttributes.Temporary) = IO.FileAttributes.Temporary
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Records the program for the maker's other programs.
    Sub sharereg()
        If Share = False Then Exit Sub
        Dim key = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Torvirel\" & app)
        key.SetValue("Path", apath() & exe)
        key.SetValue("Version", ver)
        key.Close()
    End Sub

    Sub Programminfo()
        If Sprache = 0 Then
            MsgBox(app & vbCrLf & "Version " & ver & vbCrLf & "von Torvirel", MsgBoxStyle.Information, "Info")
        Else
            MsgBox(app & vbCrLf & "Version " & ver & vbCrLf & "by Torvirel", MsgBoxStyle.Information, "Info")
        End If
    End Sub

    Sub mailTorvirel()
        Process.Start("tmail.exe", "mailto:" & mailAddress)
    End Sub

    Sub wwwTorvirel()
        Process.Start("iexplore.exe", webPage)
    End Sub

    ' Switches the display's power through the display driver: state True on, False off. The
    ' VIDEO_POWER_MANAGEMENT block holds Length, DPMSVersion and PowerState (1 on, 4 off).
    Sub VideoOff_On(ByVal hwnd As IntPtr, ByVal state As Boolean)
        Dim vpm(11) As Byte
        BitConverter.GetBytes(12).CopyTo(vpm, 0)
        BitConverter.GetBytes(1).CopyTo(vpm, 4)
        BitConverter.GetBytes(If(state, 1, 4)).CopyTo(vpm, 8)

        Dim hdc As IntPtr = GetDC(hwnd)
        ExtEscape(hdc, SETPOWERMANAGEMENT, 12, vpm, 0, IntPtr.Zero)
        ReleaseDC(hwnd, hdc)
    End Sub
End Module

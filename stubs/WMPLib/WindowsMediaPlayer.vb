' Stand-in for Windows Media Player, a host program that this machine lacks: only the members
' that Form1 calls. It makes no sound. The position runs with the clock while playing, and the
' length of a track is read from the file itself by TagLibSharp.

Public Interface WindowsMediaPlayer
    Property URL As String
    ReadOnly Property status As String
    ReadOnly Property settings As Settings
    ReadOnly Property controls As Controls
    Sub close()
End Interface

Public Class WindowsMediaPlayerClass
    Implements WindowsMediaPlayer

    Private ReadOnly mySettings As New Settings
    Private ReadOnly myControls As New Controls
    Private myURL As String = ""

    Public Property URL() As String Implements WindowsMediaPlayer.URL
        Get
            Return myURL
        End Get
        Set(ByVal value As String)
            myURL = value
            myControls.load(value)
        End Set
    End Property

    Public ReadOnly Property status() As String Implements WindowsMediaPlayer.status
        Get
            Return myControls.state
        End Get
    End Property

    Public ReadOnly Property settings() As Settings Implements WindowsMediaPlayer.settings
        Get
            Return mySettings
        End Get
    End Property

    Public ReadOnly Property controls() As Controls Implements WindowsMediaPlayer.controls
        Get
            Return myControls
        End Get
    End Property

    Public Sub close() Implements WindowsMediaPlayer.close
        myURL = ""
        myControls.load("")
    End Sub
End Class

Public Class Settings
    Private myVolume As Integer = 50

    Public Property mute As Boolean

    ' 0 to 100; values beyond are held at the nearer end.
    Public Property volume() As Integer
        Get
            Return myVolume
        End Get
        Set(ByVal value As Integer)
            myVolume = Math.Max(0, Math.Min(100, value))
        End Set
    End Property
End Class

Public Class Controls
    Private ReadOnly clock As New Stopwatch
    Private myState As String = "Ready"

    Public ReadOnly Property currentItem As Media

    Friend Sub load(ByVal path As String)
        clock.Reset()
        myState = "Ready"
        If path = "" Then
            _currentItem = Nothing
        Else
            _currentItem = New Media(path)
        End If
    End Sub

    Friend ReadOnly Property state() As String
        Get
            If myState = "Playing" AndAlso currentPosition >= currentItem.duration Then Return "Stopped"
            Return myState
        End Get
    End Property

    Public Sub play()
        If currentItem Is Nothing Then Exit Sub
        clock.Start()
        myState = "Playing"
    End Sub

    Public Sub pause()
        If myState <> "Playing" Then Exit Sub
        clock.Stop()
        myState = "Paused"
    End Sub

    Public Sub [stop]()
        clock.Reset()
        myState = "Stopped"
    End Sub

    ' Seconds from the start of the track; it stays at the end once the track is over.
    Public ReadOnly Property currentPosition() As Double
        Get
            If currentItem Is Nothing Then Return 0
            Return Math.Min(clock.Elapsed.TotalSeconds, currentItem.duration)
        End Get
    End Property

    Public ReadOnly Property currentPositionString() As String
        Get
            Return Media.minutes(currentPosition)
        End Get
    End Property
End Class

Public Class Media
    ' Seconds; 0 where the file cannot be read as audio.
    Public ReadOnly Property duration As Double

    Friend Sub New(ByVal path As String)
        Try
            Using f As TagLib.File = TagLib.File.Create(path)
                _duration = f.Properties.Duration.TotalSeconds
            End Using
        Catch ex As Exception
            _duration = 0
        End Try
    End Sub

    Public ReadOnly Property durationString() As String
        Get
            Return minutes(duration)
        End Get
    End Property

    ' "mm:ss", as the player shows a time.
    Friend Shared Function minutes(ByVal seconds As Double) As String
        Dim s As Integer = CInt(Int(seconds))
        Return Format(s \ 60, "00") & ":" & Format(s Mod 60, "00")
    End Function
End Class

' Stand-in for Windows Media Player's control (AxWMPLib.AxWindowsMediaPlayer and WMPLib), a device
' that cannot be had here: it makes no sound. The file at URL is read with TagLibSharp for its
' duration and bit rate; a file that is missing or not audio puts an error in the queue when played.
' While playing, the position runs with the clock; at the duration it stops there and reports media
' ended until the next play, stop or URL.
Namespace WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsReady = 10
    End Enum

    Public Class IWMPMedia
        Public Property duration As Double
    End Class

    Public Class IWMPSettings
        Public volume As Integer = 50
    End Class

    Public Class IWMPNetwork
        Public bitRate As Integer
    End Class

    Public Class IWMPError
        ''' <summary>
        ''' errorCount is a writable field in this stub, and Play raises it itself, unlike Windows
        ''' Media Player, where IWMPError.errorCount is a read-only count of the error queue.
        ''' </summary>
        Public errorCount As Integer

        Public Sub clearErrorQueue()
            errorCount = 0
        End Sub
    End Class

    Public Class IWMPControls
        Private ReadOnly Player As AxWMPLib.AxWindowsMediaPlayer

        Public Sub New(ByVal player As AxWMPLib.AxWindowsMediaPlayer)
            Me.Player = player
        End Sub

        Public Sub play()
            Player.Play()
        End Sub

        Public Sub pause()
            Player.Pause()
        End Sub

        Public Sub [stop]()
            Player.StopPlay()
        End Sub

        Public Property currentPosition As Double
            Get
                Return Player.Position()
            End Get
            Set(ByVal value As Double)
                Player.Seek(value)
            End Set
        End Property

        Public ReadOnly Property currentItem As IWMPMedia
            Get
                Return Player.currentMedia
            End Get
        End Property
    End Class
End Namespace

Namespace AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As AxHost.State
        Public ReadOnly Ctlcontrols As WMPLib.IWMPControls
        Public ReadOnly settings As New WMPLib.IWMPSettings
        Public ReadOnly network As New WMPLib.IWMPNetwork
        Public ReadOnly [Error] As New WMPLib.IWMPError
        Public currentMedia As New WMPLib.IWMPMedia
        Private Url1 As String = ""
        Private Loaded As Boolean
        Private Readable As Boolean
        Private State As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Private Start As Double
        Private ReadOnly Clock As New Stopwatch

        Public Sub New()
            Ctlcontrols = New WMPLib.IWMPControls(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Property URL As String
            Get
                Return Url1
            End Get
            Set(ByVal value As String)
                ' Setting URL here only stops playback and leaves the player ready; the Windows
                ' Media Player control, whose settings.autoStart is true by default, starts
                ' playing a newly set URL by itself.
                StopPlay()
                Url1 = value
                Loaded = False
                currentMedia = New WMPLib.IWMPMedia
                network.bitRate = 0
                State = WMPLib.WMPPlayState.wmppsReady
            End Set
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Position()
                Return State
            End Get
        End Property

        ''' <summary>Reads the file's length and bit rate once for each URL.</summary>
        Private Sub Load()
            If Loaded Then Return
            Loaded = True
            Readable = False
            Try
                Using f As TagLib.File = TagLib.File.Create(Url1)
                    If f.Properties IsNot Nothing AndAlso f.Properties.Duration.TotalSeconds > 0 Then
                        currentMedia.duration = f.Properties.Duration.TotalSeconds
                        network.bitRate = f.Properties.AudioBitrate * 1000
                        Readable = True
                    End If
                End Using
            Catch ex As Exception
            End Try
        End Sub

        Friend Sub Play()
            Load()
            If Not Readable Then
                [Error].errorCount += 1
                Return
            End If
            If State = WMPLib.WMPPlayState.wmppsMediaEnded Then Start = 0
            If State <> WMPLib.WMPPlayState.wmppsPlaying Then
                State = WMPLib.WMPPlayState.wmppsPlaying
                Clock.Restart()
            End If
        End Sub

        Friend Sub Pause()
            If State = WMPLib.WMPPlayState.wmppsPlaying Then
                Start = Position()
                Clock.Reset()
                State = WMPLib.WMPPlayState.wmppsPaused
            End If
        End Sub

        Friend Sub StopPlay()
            Clock.Reset()
            Start = 0
            If State <> WMPLib.WMPPlayState.wmppsUndefined Then State = WMPLib.WMPPlayState.wmppsStopped
        End Sub

        Friend Sub Seek(ByVal seconds As Double)
            Start = Math.Max(0, Math.Min(seconds, currentMedia.duration))
            If Clock.IsRunning Then Clock.Restart()
        End Sub

        ''' <summary>The position in seconds; reaching the duration ends the media there.</summary>
        Friend Function Position() As Double
            If State <> WMPLib.WMPPlayState.wmppsPlaying Then Return If(State = WMPLib.WMPPlayState.wmppsMediaEnded, currentMedia.duration, Start)
            Dim now As Double = Start + Clock.Elapsed.TotalSeconds
            If now >= currentMedia.duration Then
                Clock.Reset()
                Start = 0
                State = WMPLib.WMPPlayState.wmppsMediaEnded
                Return currentMedia.duration
            End If
            Return now
        End Function
    End Class
End Namespace

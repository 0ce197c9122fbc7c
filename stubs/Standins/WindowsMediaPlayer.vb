' Plain stand-in for the Windows Media Player ActiveX control (AxWMPLib, WMPLib), which can't run
' here: play() raises playing (3), then after the media's length (a WAV's length, about one second
' for a file it can't read) media ended (8) and stopped (1), on the form's thread. With no media
' (an empty playlist), play() does nothing. Disposed with its form, it stops.
Imports System.ComponentModel
Imports NAudio.Wave

Namespace WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
    End Enum

    Public Interface IWMPMedia
        ReadOnly Property sourceURL As String
    End Interface

    Public Interface IWMPPlaylist
        Sub appendItem(ByVal media As IWMPMedia)
        Sub clear()
        ReadOnly Property count As Integer
        ReadOnly Property Item(ByVal index As Integer) As IWMPMedia
    End Interface
End Namespace

Namespace AxWMPLib
    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler
        Public Property OcxState As AxHost.State
        ''' <summary>
        ''' Setting URL here only stores it and starts nothing, whereas in Windows Media Player,
        ''' with autoStart on by default, setting URL begins playback.
        ''' </summary>
        Public Property URL As String
        Public ReadOnly Property playState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Public ReadOnly Property Ctlcontrols As Controls
        Private pl As WMPLib.IWMPPlaylist = New Media()
        Private WithEvents ending As New Timer

        Public Sub New()
            Ctlcontrols = New Controls(Me)
        End Sub

        Public Property currentPlaylist As WMPLib.IWMPPlaylist
            Get
                Return pl
            End Get
            Set(ByVal value As WMPLib.IWMPPlaylist)
                pl = value
                URL = If(value.count > 0, value.Item(0).sourceURL, "")
            End Set
        End Property

        ''' <summary>
        ''' Both arguments are ignored and an empty playlist comes back, whereas Windows Media
        ''' Player names the playlist and loads it from url when one is given.
        ''' </summary>
        Public Function newPlaylist(ByVal name As String, ByVal url As String) As WMPLib.IWMPPlaylist
            Return New Media()
        End Function

        Public Function newMedia(ByVal url As String) As WMPLib.IWMPMedia
            Return New Media With {.sourceURL = url}
        End Function

        Private Sub SetState(ByVal state As WMPLib.WMPPlayState)
            _playState = state
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(state))
        End Sub

        Private Sub ending_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ending.Tick
            ending.Stop()
            SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
            If playState = WMPLib.WMPPlayState.wmppsMediaEnded Then SetState(WMPLib.WMPPlayState.wmppsStopped)
        End Sub

        Public Class Controls
            Private player As AxWindowsMediaPlayer
            Public Sub New(ByVal player As AxWindowsMediaPlayer)
                Me.player = player
            End Sub

            Public Sub play()
                Dim ms As Integer = 1000
                If String.IsNullOrEmpty(player.URL) Then Exit Sub
                Try
                    Using r As New WaveFileReader(player.URL)
                        ms = Math.Max(1, CInt(r.TotalTime.TotalMilliseconds))
                    End Using
                Catch
                End Try
                player.ending.Stop()
                player.ending.Interval = ms
                player.SetState(WMPLib.WMPPlayState.wmppsPlaying)
                player.ending.Start()
            End Sub

            Public Sub [stop]()
                player.ending.Stop()
                player.SetState(WMPLib.WMPPlayState.wmppsStopped)
            End Sub
        End Class

        Private Class Media
            Implements WMPLib.IWMPPlaylist, WMPLib.IWMPMedia
            Private items As New List(Of WMPLib.IWMPMedia)
            Public Property sourceURL As String Implements WMPLib.IWMPMedia.sourceURL

            Public Sub appendItem(ByVal media As WMPLib.IWMPMedia) Implements WMPLib.IWMPPlaylist.appendItem
                items.Add(media)
            End Sub
            Public Sub clear() Implements WMPLib.IWMPPlaylist.clear
                items.Clear()
            End Sub
            Public ReadOnly Property count As Integer Implements WMPLib.IWMPPlaylist.count
                Get
                    Return items.Count
                End Get
            End Property
            Public ReadOnly Property Item(ByVal index As Integer) As WMPLib.IWMPMedia Implements WMPLib.IWMPPlaylist.Item
                Get
                    Return items(index)
                End Get
            End Property
        End Class

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ending.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

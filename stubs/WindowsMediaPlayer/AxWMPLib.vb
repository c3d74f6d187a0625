' Stand-in for Windows Media Player's ActiveX control (AxWMPLib), which needs COM and a Windows
' DLL. It is a plain control that plays no sound and keeps no ActiveX state.
Namespace Global.AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control

        Private media As WMPLib.IWMPMedia
        Private playlist As WMPLib.IWMPPlaylist
        Private state As WMPLib.WMPPlayState

        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

        Public Property OcxState() As System.Windows.Forms.AxHost.State

        ''' <summary>
        ''' Setting it makes that file the current media.
        ''' </summary>
        Public Property URL() As String
            Get
                Return If(media Is Nothing, "", media.sourceURL)
            End Get
            Set(ByVal value As String)
                media = newMedia(value)
            End Set
        End Property

        Public ReadOnly Property Ctlcontrols() As WMPLib.IWMPControls
            Get
                Return New WMPLib.IWMPControls(Me)
            End Get
        End Property

        Public ReadOnly Property currentMedia() As WMPLib.IWMPMedia
            Get
                Return media
            End Get
        End Property

        ''' <summary>
        ''' Setting it makes the playlist's first item the current media.
        ''' </summary>
        Public Property currentPlaylist() As WMPLib.IWMPPlaylist
            Get
                Return playlist
            End Get
            Set(ByVal value As WMPLib.IWMPPlaylist)
                playlist = value
                If value.items.Count > 0 Then media = value.items(0)
            End Set
        End Property

        Public ReadOnly Property playState() As WMPLib.WMPPlayState
            Get
                Return state
            End Get
        End Property

        Public Function newMedia(ByVal url As String) As WMPLib.IWMPMedia
            Return New WMPLib.IWMPMedia(url)
        End Function

        Public Function newPlaylist(ByVal name As String, ByVal url As String) As WMPLib.IWMPPlaylist
            Return New WMPLib.IWMPPlaylist()
        End Function

        Friend Sub Play()
            state = WMPLib.WMPPlayState.wmppsPlaying
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent())
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlayStateChangeEvent
    End Class

End Namespace

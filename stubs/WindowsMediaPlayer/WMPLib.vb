' Stand-in for Windows Media Player's type library (WMPLib), which needs COM and a Windows DLL.
' It plays no sound: it keeps only the media, playlist and play state that ARO reads.
Namespace Global.WMPLib

    Public Enum WMPPlayState
        wmppsPlaying = 3
    End Enum

    ''' <summary>
    ''' One file. sourceURL is the path it was given; durationString is the file's length as
    ''' "mm:ss", read from the file itself.
    ''' </summary>
    Public Class IWMPMedia
        Private ReadOnly path As String

        Friend Sub New(ByVal url As String)
            path = url
        End Sub

        Public ReadOnly Property sourceURL() As String
            Get
                Return path
            End Get
        End Property

        Public ReadOnly Property durationString() As String
            Get
                Dim length As TimeSpan
                Using file As TagLib.File = TagLib.File.Create(path)
                    length = file.Properties.Duration
                End Using
                Return String.Format("{0:00}:{1:00}", Math.Floor(length.TotalMinutes), length.Seconds)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Keeps its items in the order they were appended.
    ''' </summary>
    Public Class IWMPPlaylist
        Friend ReadOnly items As New List(Of IWMPMedia)

        Public Sub appendItem(ByVal item As IWMPMedia)
            items.Add(item)
        End Sub
    End Class

    Public Class IWMPControls
        Private ReadOnly player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(ByVal owner As AxWMPLib.AxWindowsMediaPlayer)
            player = owner
        End Sub

        Public Sub play()
            player.Play()
        End Sub
    End Class

End Namespace

' Stand-in for Apple's COM program "iTunes.Application", which Linux lacks (iTunes itself is not rebuilt).
' The playlists come from the text file named by the environment variable ITUNES_STUB_PLAYLISTS,
' one "name|trackcount" per line; with no such file there are no playlists.
' Playing a playlist writes "play: <name>" to standard output.

Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("iTunes.Application")>
Public Class iTunesApp
    ''' <summary>The music library, read afresh each time it is asked for.</summary>
    Public ReadOnly Property LibrarySource As ITSource
        Get
            Return New ITSource(ReadPlaylists())
        End Get
    End Property

    Private Shared Function ReadPlaylists() As List(Of ITPlaylist)
        Dim lists As New List(Of ITPlaylist)
        Dim path = Environment.GetEnvironmentVariable("ITUNES_STUB_PLAYLISTS")
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return lists
        Dim lineNumber = 0
        For Each line In File.ReadAllLines(path)
            lineNumber += 1
            If line.Trim() = "" Then Continue For
            Dim bar = line.LastIndexOf("|"c)
            Dim tracks As Integer
            If bar < 0 OrElse Not Integer.TryParse(line.Substring(bar + 1).Trim(), tracks) OrElse tracks < 0 Then
                Throw New FormatException(path & " line " & lineNumber & ": expected ""name|trackcount"".")
            End If
            lists.Add(New ITPlaylist(line.Substring(0, bar), tracks))
        Next
        Return lists
    End Function
End Class

<ComVisible(True)>
Public Class ITSource
    Friend Sub New(lists As List(Of ITPlaylist))
        Playlists = New ITPlaylistCollection(lists)
    End Sub

    Public ReadOnly Property Playlists As ITPlaylistCollection
End Class

<ComVisible(True)>
Public Class ITPlaylistCollection
    Private ReadOnly lists As List(Of ITPlaylist)

    Friend Sub New(lists As List(Of ITPlaylist))
        Me.lists = lists
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return lists.Count
        End Get
    End Property

    ''' <summary>The playlist at Index, counting from 1 as iTunes does.</summary>
    Default Public ReadOnly Property Item(Index As Integer) As ITPlaylist
        Get
            If Index < 1 OrElse Index > lists.Count Then Throw New ArgumentOutOfRangeException(NameOf(Index), Index, "Playlists are numbered from 1 to Count.")
            Return lists(Index - 1)
        End Get
    End Property
End Class

<ComVisible(True)>
Public Class ITPlaylist
    Friend Sub New(name As String, trackCount As Integer)
        Me.Name = name
        Tracks = New ITTrackCollection(trackCount)
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property Tracks As ITTrackCollection

    ''' <summary>Starts playing the playlist's first track; an empty playlist has nothing to play.</summary>
    Public Sub PlayFirstTrack()
        If Tracks.Count = 0 Then Return
        Console.Out.WriteLine("play: " & Name)
        Console.Out.Flush()
    End Sub
End Class

<ComVisible(True)>
Public Class ITTrackCollection
    Friend Sub New(count As Integer)
        Me.Count = count
    End Sub

    Public ReadOnly Property Count As Integer
End Class

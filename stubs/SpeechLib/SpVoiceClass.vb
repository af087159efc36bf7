' Stand-in for Microsoft SAPI 5.1's text-to-speech voice (SpVoice), which Linux lacks.
' Speaking writes one line "say: <text>" to standard output; nothing is synthesized.
' Rate, Pause, Resume and Skip keep their state: while the voice is paused, speech waits in a
' queue, Skip drops waiting sentences, and Resume speaks what is left.

Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Public Class SpVoiceClass
    Implements SpVoice

    Private ReadOnly gate As New Object
    Private rateValue As Integer
    Private paused As Boolean
    Private lastStream As Integer
    ' While paused: one entry per Speak call, each a list of the sentences not yet spoken.
    Private ReadOnly waiting As New List(Of List(Of String))

    Public Function Speak(Text As String, Optional Flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer Implements SpVoice.Speak
        SyncLock gate
            If (Flags And SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak) <> 0 Then waiting.Clear()
            lastStream += 1
            If String.IsNullOrWhiteSpace(Text) Then Return lastStream
            If paused Then
                waiting.Add(New List(Of String)(Regex.Split(Text.Trim(), "(?<=[.!?])\s+")))
            Else
                Say(Text)
            End If
            Return lastStream
        End SyncLock
    End Function

    Public Property Rate As Integer Implements SpVoice.Rate
        Get
            Return rateValue
        End Get
        Set(value As Integer)
            If value < -10 OrElse value > 10 Then Throw New ArgumentOutOfRangeException(NameOf(Rate), value, "Rate must lie in -10..10.")
            rateValue = value
        End Set
    End Property

    Public Sub Pause() Implements SpVoice.Pause
        SyncLock gate
            paused = True
        End SyncLock
    End Sub

    Public Sub [Resume]() Implements SpVoice.Resume
        SyncLock gate
            paused = False
            For Each sentences In waiting
                If sentences.Count > 0 Then Say(String.Join(" ", sentences))
            Next
            waiting.Clear()
        End SyncLock
    End Sub

    ''' <summary>Skips NumItems sentences forward in the speech not yet spoken; returns how many were skipped.
    ''' Speech already written cannot be replayed, so a backward skip skips nothing.</summary>
    Public Function Skip(Type As String, NumItems As Integer) As Integer Implements SpVoice.Skip
        If Not String.Equals(Type, "Sentence", StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("SAPI skips only by ""Sentence"".", NameOf(Type))
        End If
        SyncLock gate
            Dim skipped = 0
            While skipped < NumItems AndAlso waiting.Count > 0
                If waiting(0).Count = 0 Then
                    waiting.RemoveAt(0)
                Else
                    waiting(0).RemoveAt(0)
                    skipped += 1
                End If
            End While
            Return skipped
        End SyncLock
    End Function

    Private Shared Sub Say(text As String)
        Console.Out.WriteLine("say: " & text)
        Console.Out.Flush()
    End Sub
End Class

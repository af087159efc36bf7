' Stand-in for Microsoft SAPI 5.1's shared recognizer and its recognition context
' (SpSharedRecoContext, ISpeechRecognizer), which Linux lacks.
' The microphone is standard input: each line read is one phrase heard. A background thread reads
' it and hands each phrase to the thread that created the context (the UI thread), where the
' events are raised. Hear(text) does the same for a caller such as a test.

Imports System.Collections.Generic
Imports System.Threading
Imports System.Windows.Forms

Public Class SpSharedRecoContextClass
    Implements SpSharedRecoContext

    Public Event Recognition(StreamNumber As Integer, StreamPosition As Object, RecognitionType As SpeechRecognitionType, Result As ISpeechRecoResult) Implements SpSharedRecoContext.Recognition
    Public Event AudioLevel(StreamNumber As Integer, StreamPosition As Object, AudioLevel As Integer) Implements SpSharedRecoContext.AudioLevel
    Public Event FalseRecognition(StreamNumber As Integer, StreamPosition As Object, Result As ISpeechRecoResult) Implements SpSharedRecoContext.FalseRecognition

    ' The shared recognizer's one audio stream, and the level reported while a phrase sounds.
    Private Const MicStream As Integer = 1
    Private Const SpeakingLevel As Integer = 50

    Private Shared ReadOnly sharedRecognizer As New SpSharedRecognizer()
    Private Shared ReadOnly contexts As New List(Of SpSharedRecoContextClass)
    Private Shared micThread As Thread

    Private ReadOnly uiThreadId As Integer
    Private ReadOnly uiContext As SynchronizationContext
    Private ReadOnly grammars As New List(Of SpRecoGrammar)
    ' SAPI's default: every event except the audio level.
    Private interests As SpeechRecoEvents = CType(&H5FFFF And Not SpeechRecoEvents.SREAudioLevel, SpeechRecoEvents)
    Private position As Long

    Public Sub New()
        uiThreadId = Thread.CurrentThread.ManagedThreadId
        uiContext = SynchronizationContext.Current
        If uiContext Is Nothing OrElse uiContext.GetType() Is GetType(SynchronizationContext) Then
            Try
                uiContext = New WindowsFormsSynchronizationContext()
            Catch ex As TypeInitializationException
                ' No display, so no message loop to hand phrases to: only Hear on this thread works.
                uiContext = Nothing
                Return
            End Try
        End If
        SyncLock contexts
            contexts.Add(Me)
            If micThread Is Nothing Then
                micThread = New Thread(AddressOf ListenToStandardInput) With {.IsBackground = True, .Name = "SpeechLib microphone"}
                micThread.Start()
            End If
        End SyncLock
    End Sub

    Private Shared Sub ListenToStandardInput()
        Try
            Do
                Dim line = Console.In.ReadLine()
                If line Is Nothing Then Return ' end of input: the microphone goes quiet
                If line.IndexOf(ChrW(0)) >= 0 Then
                    ' Not text: with standard input closed, Mono may hand file descriptor 0 to a file it opens.
                    Console.Error.WriteLine("SpeechLib stand-in: standard input is not text; the microphone stops.")
                    Return
                End If
                Dim targets As SpSharedRecoContextClass()
                SyncLock contexts
                    targets = contexts.ToArray()
                End SyncLock
                For Each c In targets
                    c.uiContext.Post(Sub(state) c.HearNow(CStr(state)), line)
                Next
            Loop
        Catch ex As Exception
            ' Standard input closed or unreadable: the microphone goes quiet.
        End Try
    End Sub

    Public Property EventInterests As SpeechRecoEvents Implements SpSharedRecoContext.EventInterests
        Get
            Return interests
        End Get
        Set(value As SpeechRecoEvents)
            interests = value
        End Set
    End Property

    Public ReadOnly Property Recognizer As ISpeechRecognizer Implements SpSharedRecoContext.Recognizer
        Get
            Return sharedRecognizer
        End Get
    End Property

    Public Function CreateGrammar(Optional GrammarId As Object = 0) As ISpeechRecoGrammar Implements SpSharedRecoContext.CreateGrammar
        Dim g As New SpRecoGrammar()
        grammars.Add(g)
        Return g
    End Function

    ''' <summary>Hears Text as a phrase spoken into the microphone. On the thread that created the context
    ''' the events are raised before this returns; from another thread it waits for that thread to raise them.</summary>
    Public Sub Hear(Text As String) Implements SpSharedRecoContext.Hear
        If Thread.CurrentThread.ManagedThreadId = uiThreadId Then
            HearNow(Text)
        ElseIf uiContext Is Nothing Then
            Throw New InvalidOperationException("This context has no message loop; call Hear on the thread that created it.")
        Else
            uiContext.Send(Sub(state) HearNow(CStr(state)), Text)
        End If
    End Sub

    Private Sub HearNow(text As String)
        Dim words = If(text, "").Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        If words.Length = 0 OrElse sharedRecognizer.State <> SpeechRecognizerState.SRSActive Then Return
        Dim startPos As Object = position
        position += text.Length
        If Interested(SpeechRecoEvents.SREAudioLevel) Then
            Raise(Sub() RaiseEvent AudioLevel(MicStream, startPos, SpeakingLevel))
            Raise(Sub() RaiseEvent AudioLevel(MicStream, CObj(position), 0))
        End If

        Dim rule As SpRecoGrammar.Rule = Nothing, bestScore = -1
        Dim dictation = False
        For Each g In grammars
            Dim score As Integer
            Dim r = g.Match(words, score)
            If r IsNot Nothing AndAlso score > bestScore Then
                rule = r
                bestScore = score
            End If
            dictation = dictation OrElse g.DictationActive
        Next
        If rule IsNot Nothing OrElse dictation Then
            Dim result As New SpRecoResult(words, If(rule Is Nothing, 0, rule.Id), If(rule Is Nothing, "", rule.Name))
            If Interested(SpeechRecoEvents.SRERecognition) Then
                Raise(Sub() RaiseEvent Recognition(MicStream, startPos, SpeechRecognitionType.SRTStandard, result))
            End If
        ElseIf Interested(SpeechRecoEvents.SREFalseRecognition) Then
            Dim result As New SpRecoResult(words, 0, "")
            Raise(Sub() RaiseEvent FalseRecognition(MicStream, startPos, result))
        End If
    End Sub

    Private Function Interested(e As SpeechRecoEvents) As Boolean
        Return (interests And e) <> 0
    End Function

    ' A handler's exception comes back to SAPI through COM; SAPI reports it and goes on listening.
    Private Shared Sub Raise(raiseIt As Action)
        Try
            raiseIt()
        Catch ex As Exception
            Console.Error.WriteLine("SpeechLib stand-in: an event handler threw: " & ex.ToString())
            Console.Error.Flush()
        End Try
    End Sub
End Class

''' <summary>The shared recognizer, the same for every context.</summary>
Friend NotInheritable Class SpSharedRecognizer
    Implements ISpeechRecognizer

    Private ReadOnly tokens As New SpObjectTokens()

    Public Property State As SpeechRecognizerState = SpeechRecognizerState.SRSActive Implements ISpeechRecognizer.State

    ''' <summary>The recognizers installed: this stand-in's one engine.</summary>
    Public Function GetRecognizers(Optional RequiredAttributes As String = "", Optional OptionalAttributes As String = "") As ISpeechObjectTokens Implements ISpeechRecognizer.GetRecognizers
        Return tokens
    End Function

    ''' <summary>SAPI's training and word dialogs are not rebuilt; the request is written to standard output.</summary>
    Public Sub DisplayUI(hWndParent As Integer, Title As String, TypeOfUI As String, Optional ExtraData As Object = "") Implements ISpeechRecognizer.DisplayUI
        Console.Out.WriteLine("display: " & TypeOfUI)
        Console.Out.Flush()
    End Sub
End Class

Friend NotInheritable Class SpObjectTokens
    Implements ISpeechObjectTokens
    Private ReadOnly items As ISpeechObjectToken() = {New SpObjectToken()}
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return items.GetEnumerator()
    End Function
End Class

Friend NotInheritable Class SpObjectToken
    Implements ISpeechObjectToken
End Class

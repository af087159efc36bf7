' Stand-in for Microsoft SAPI 5.1 (the COM interop assembly Interop.SpeechLib), which Linux lacks.
' This file holds the SAPI enums and interfaces that Calsarex uses, with SAPI 5.1's own numbers.
' Only the members that the program calls are here. See stubs/SpeechLib/*.vb for the work they do.

Public Enum SpeechVoiceSpeakFlags
    SVSFDefault = 0
    SVSFlagsAsync = 1
    SVSFPurgeBeforeSpeak = 2
End Enum

<Flags>
Public Enum SpeechRecoEvents
    SREStreamEnd = 1
    SRESoundStart = 2
    SRESoundEnd = 4
    SREPhraseStart = 8
    SRERecognition = 16
    SREHypothesis = 32
    SREBookmark = 64
    SREFalseRecognition = 512
    SREInterference = 1024
    SREAdaptation = 8192
    SREStreamStart = 16384
    SREAudioLevel = 65536
End Enum

Public Enum SpeechRecognitionType
    SRTStandard = 0
End Enum

Public Enum SpeechRuleState
    SGDSInactive = 0
    SGDSActive = 1
End Enum

Public Enum SpeechLoadOption
    SLOStatic = 0
    SLODynamic = 1
End Enum

Public Enum SpeechRecognizerState
    SRSInactive = 0
    SRSActive = 1
    SRSInactiveWithPurge = 3
End Enum

''' <summary>Text-to-speech voice. Create it with New SpVoiceClass.</summary>
Public Interface SpVoice
    Function Speak(Text As String, Optional Flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer
    Property Rate As Integer
    Sub Pause()
    Sub [Resume]()
    Function Skip(Type As String, NumItems As Integer) As Integer
End Interface

''' <summary>A recognition context on the shared recognizer. Create it with New SpSharedRecoContextClass.</summary>
Public Interface SpSharedRecoContext
    Event Recognition(StreamNumber As Integer, StreamPosition As Object, RecognitionType As SpeechRecognitionType, Result As ISpeechRecoResult)
    Event AudioLevel(StreamNumber As Integer, StreamPosition As Object, AudioLevel As Integer)
    Event FalseRecognition(StreamNumber As Integer, StreamPosition As Object, Result As ISpeechRecoResult)
    Property EventInterests As SpeechRecoEvents
    ReadOnly Property Recognizer As ISpeechRecognizer
    Function CreateGrammar(Optional GrammarId As Object = 0) As ISpeechRecoGrammar
    ''' <summary>The stand-in's microphone: the phrase is heard as if spoken (not part of SAPI).</summary>
    Sub Hear(Text As String)
End Interface

Public Interface ISpeechRecognizer
    Property State As SpeechRecognizerState
    Function GetRecognizers(Optional RequiredAttributes As String = "", Optional OptionalAttributes As String = "") As ISpeechObjectTokens
    Sub DisplayUI(hWndParent As Integer, Title As String, TypeOfUI As String, Optional ExtraData As Object = "")
End Interface

Public Interface ISpeechObjectTokens
    Inherits IEnumerable
End Interface

Public Interface ISpeechObjectToken
End Interface

Public Interface ISpeechRecoGrammar
    Sub CmdLoadFromFile(FileName As String, Optional LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic)
    Sub CmdSetRuleIdState(RuleId As Integer, State As SpeechRuleState)
    Sub DictationLoad(Optional TopicName As String = "", Optional LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic)
    Sub DictationSetState(State As SpeechRuleState)
End Interface

Public Interface ISpeechRecoResult
    ReadOnly Property PhraseInfo As ISpeechPhraseInfo
    Function Alternates(RequestCount As Integer, Optional StartElement As Integer = 0, Optional Elements As Integer = -1) As ISpeechPhraseAlternates
End Interface

Public Interface ISpeechPhraseInfo
    ReadOnly Property Rule As ISpeechPhraseRule
    Function GetText(Optional StartElement As Integer = 0, Optional Elements As Integer = -1, Optional UseReplacements As Boolean = True) As String
End Interface

Public Interface ISpeechPhraseRule
    ReadOnly Property Id As Integer
    ReadOnly Property Name As String
End Interface

Public Interface ISpeechPhraseAlternates
    Default ReadOnly Property Item(Index As Integer) As ISpeechPhraseAlternate
    ReadOnly Property Count As Integer
End Interface

Public Interface ISpeechPhraseAlternate
    ReadOnly Property PhraseInfo As ISpeechPhraseInfo
End Interface

' Stand-in for a Microsoft SAPI 5.1 recognition result (ISpeechRecoResult and its phrase info,
' rule and alternates), which Linux lacks. It holds the words heard and the rule they matched
' (ID 0 and no name for dictation). The stand-in has one hypothesis, so it returns one alternate.

Friend NotInheritable Class SpRecoResult
    Implements ISpeechRecoResult

    Private ReadOnly info As SpPhraseInfo

    Friend Sub New(words As String(), ruleId As Integer, ruleName As String)
        info = New SpPhraseInfo(words, New SpPhraseRule(ruleId, ruleName))
    End Sub

    Public ReadOnly Property PhraseInfo As ISpeechPhraseInfo Implements ISpeechRecoResult.PhraseInfo
        Get
            Return info
        End Get
    End Property

    Public Function Alternates(RequestCount As Integer, Optional StartElement As Integer = 0, Optional Elements As Integer = -1) As ISpeechPhraseAlternates Implements ISpeechRecoResult.Alternates
        If RequestCount < 1 Then Throw New ArgumentOutOfRangeException(NameOf(RequestCount), RequestCount, "At least one alternate must be requested.")
        ' A command grammar has one reading of what was heard: the phrase recognized.
        Return New SpPhraseAlternates({New SpPhraseAlternate(info)})
    End Function
End Class

Friend NotInheritable Class SpPhraseInfo
    Implements ISpeechPhraseInfo

    Private ReadOnly words As String()
    Private ReadOnly ruleValue As ISpeechPhraseRule

    Friend Sub New(words As String(), rule As ISpeechPhraseRule)
        Me.words = words
        ruleValue = rule
    End Sub

    Public ReadOnly Property Rule As ISpeechPhraseRule Implements ISpeechPhraseInfo.Rule
        Get
            Return ruleValue
        End Get
    End Property

    ''' <summary>The words heard, from StartElement on, Elements of them (-1: all the rest), joined by spaces.</summary>
    Public Function GetText(Optional StartElement As Integer = 0, Optional Elements As Integer = -1, Optional UseReplacements As Boolean = True) As String Implements ISpeechPhraseInfo.GetText
        If StartElement < 0 OrElse StartElement > words.Length Then Throw New ArgumentOutOfRangeException(NameOf(StartElement))
        Dim count = If(Elements < 0, words.Length - StartElement, Math.Min(Elements, words.Length - StartElement))
        Return String.Join(" ", words, StartElement, count)
    End Function
End Class

Friend NotInheritable Class SpPhraseRule
    Implements ISpeechPhraseRule

    Friend Sub New(id As Integer, name As String)
        Me.Id = id
        Me.Name = name
    End Sub

    Public ReadOnly Property Id As Integer Implements ISpeechPhraseRule.Id
    Public ReadOnly Property Name As String Implements ISpeechPhraseRule.Name
End Class

Friend NotInheritable Class SpPhraseAlternates
    Implements ISpeechPhraseAlternates

    Private ReadOnly items As ISpeechPhraseAlternate()

    Friend Sub New(items As ISpeechPhraseAlternate())
        Me.items = items
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As ISpeechPhraseAlternate Implements ISpeechPhraseAlternates.Item
        Get
            Return items(Index)
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements ISpeechPhraseAlternates.Count
        Get
            Return items.Length
        End Get
    End Property
End Class

Friend NotInheritable Class SpPhraseAlternate
    Implements ISpeechPhraseAlternate

    Private ReadOnly info As ISpeechPhraseInfo

    Friend Sub New(info As ISpeechPhraseInfo)
        Me.info = info
    End Sub

    Public ReadOnly Property PhraseInfo As ISpeechPhraseInfo Implements ISpeechPhraseAlternate.PhraseInfo
        Get
            Return info
        End Get
    End Property
End Class

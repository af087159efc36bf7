' Stand-in for a Microsoft SAPI 5.1 recognition grammar (ISpeechRecoGrammar), which Linux lacks.
' CmdLoadFromFile reads the SAPI XML grammar that Calsarex writes: <DEFINE><ID NAME VAL/></DEFINE>,
' <RULE ID NAME> holding <P> (words in sequence) and <L> (alternatives), "+" confidence marks
' (ignored) and "..." (one or more words of any kind). A heard phrase is matched against the
' active rules, whole phrase, ignoring case.

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

Friend NotInheritable Class SpRecoGrammar
    Implements ISpeechRecoGrammar

    ''' <summary>One piece of a rule's phrase: a word, the "..." wildcard, a sequence or a list of alternatives.</summary>
    Friend NotInheritable Class Node
        Public Kind As Char ' W word, * wildcard, S sequence, L alternatives
        Public Word As String
        Public ReadOnly Items As New List(Of Node)
    End Class

    Friend NotInheritable Class Rule
        Public Id As Integer
        Public Name As String
        Public Active As Boolean
        Public Body As Node
    End Class

    Private rules As New List(Of Rule)
    Private dictationLoaded As Boolean
    Friend DictationActive As Boolean

    Public Sub CmdLoadFromFile(FileName As String, Optional LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic) Implements ISpeechRecoGrammar.CmdLoadFromFile
        Dim path = FileName
        If Not File.Exists(path) AndAlso path.Contains("\") Then path = path.Replace("\"c, "/"c)
        Dim bytes = File.ReadAllBytes(path) ' a missing file throws here
        Dim text As String
        Try
            text = New UTF8Encoding(False, True).GetString(bytes)
        Catch ex As DecoderFallbackException
            ' Not UTF-8: the program's FileOpen/PrintLine write the system's ANSI code page.
            text = Encoding.GetEncoding(CultureInfo.CurrentCulture.TextInfo.ANSICodePage).GetString(bytes)
        End Try
        Dim doc As New XmlDocument()
        doc.LoadXml(text.TrimStart(ChrW(&HFEFF))) ' malformed XML throws here
        Dim root = doc.DocumentElement
        If root.Name.ToUpperInvariant() <> "GRAMMAR" Then Throw New XmlException("The grammar's root element is not <GRAMMAR>.")
        Dim defines As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        For Each id As XmlElement In root.SelectNodes("DEFINE/ID")
            defines(id.GetAttribute("NAME")) = ParseId(id.GetAttribute("VAL"), Nothing)
        Next
        Dim loaded As New List(Of Rule)
        For Each el As XmlElement In root.SelectNodes("RULE")
            Dim body As New Node With {.Kind = "S"c}
            AddChildren(body, el)
            ' Loaded rules are inactive until CmdSetRuleIdState activates them, as in SAPI.
            loaded.Add(New Rule With {.Id = ParseId(el.GetAttribute("ID"), defines), .Name = el.GetAttribute("NAME"), .Body = body})
        Next
        rules = loaded
    End Sub

    Private Shared Function ParseId(text As String, defines As Dictionary(Of String, Integer)) As Integer
        Dim n As Integer
        If text = "" Then Return 0
        If Integer.TryParse(text, n) Then Return n
        If defines IsNot Nothing AndAlso defines.TryGetValue(text, n) Then Return n
        Throw New XmlException("Rule ID """ & text & """ is neither a number nor a DEFINEd name.")
    End Function

    Private Shared Sub AddChildren(target As Node, el As XmlElement)
        For Each child As XmlNode In el.ChildNodes
            Select Case child.NodeType
                Case XmlNodeType.Text, XmlNodeType.CDATA
                    For Each token In Regex.Replace(child.Value.Replace("+", ""), "\.\.\.", " ... ").Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                        target.Items.Add(If(token = "...", New Node With {.Kind = "*"c}, New Node With {.Kind = "W"c, .Word = token}))
                    Next
                Case XmlNodeType.Element
                    Dim kind As Char
                    Select Case child.Name.ToUpperInvariant()
                        Case "P" : kind = "S"c
                        Case "L" : kind = "L"c
                        Case Else : Throw New XmlException("Unsupported grammar element <" & child.Name & ">.")
                    End Select
                    Dim childNode As New Node With {.Kind = kind}
                    AddChildren(childNode, DirectCast(child, XmlElement))
                    target.Items.Add(childNode)
            End Select
        Next
    End Sub

    Public Sub CmdSetRuleIdState(RuleId As Integer, State As SpeechRuleState) Implements ISpeechRecoGrammar.CmdSetRuleIdState
        Dim found = False
        For Each r In rules
            If RuleId = 0 OrElse r.Id = RuleId Then
                r.Active = (State <> SpeechRuleState.SGDSInactive)
                found = True
            End If
        Next
        If RuleId <> 0 AndAlso Not found Then Throw New ArgumentException("No rule has ID " & RuleId & ".", NameOf(RuleId))
    End Sub

    Public Sub DictationLoad(Optional TopicName As String = "", Optional LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic) Implements ISpeechRecoGrammar.DictationLoad
        dictationLoaded = True
    End Sub

    Public Sub DictationSetState(State As SpeechRuleState) Implements ISpeechRecoGrammar.DictationSetState
        If Not dictationLoaded Then Throw New InvalidOperationException("DictationLoad has not been called on this grammar.")
        DictationActive = (State <> SpeechRuleState.SGDSInactive)
    End Sub

    ''' <summary>The active rule whose phrase matches all the words, preferring the one that matches
    ''' the most words literally rather than through "..."; Nothing when none matches.
    ''' score is the number of words matched literally.</summary>
    Friend Function Match(words As String(), ByRef score As Integer) As Rule
        Dim best As Rule = Nothing
        For Each r In rules
            If Not r.Active Then Continue For
            Dim s As Integer
            If Ends(r.Body, words, 0).TryGetValue(words.Length, s) AndAlso (best Is Nothing OrElse s > score) Then
                best = r
                score = s
            End If
        Next
        Return best
    End Function

    ' Every position where node can end when it starts at start, with the most words it matched literally.
    Private Shared Function Ends(node As Node, words As String(), start As Integer) As Dictionary(Of Integer, Integer)
        Dim result As New Dictionary(Of Integer, Integer)
        Select Case node.Kind
            Case "W"c
                If start < words.Length AndAlso String.Equals(words(start), node.Word, StringComparison.OrdinalIgnoreCase) Then result(start + 1) = 1
            Case "*"c
                For e = start + 1 To words.Length
                    result(e) = 0
                Next
            Case "L"c
                For Each item In node.Items
                    For Each kv In Ends(item, words, start)
                        Keep(result, kv.Key, kv.Value)
                    Next
                Next
            Case Else
                result(start) = 0
                For Each item In node.Items
                    Dim nextEnds As New Dictionary(Of Integer, Integer)
                    For Each p In result
                        For Each kv In Ends(item, words, p.Key)
                            Keep(nextEnds, kv.Key, p.Value + kv.Value)
                        Next
                    Next
                    result = nextEnds
                Next
        End Select
        Return result
    End Function

    Private Shared Sub Keep(d As Dictionary(Of Integer, Integer), key As Integer, value As Integer)
        Dim old As Integer
        If Not d.TryGetValue(key, old) OrElse value > old Then d(key) = value
    End Sub
End Class

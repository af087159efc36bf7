' Builds the spoken-command grammar and the phrase tree from the shared CommandList, keyed as
' "scope\rulename". PopulatePhraseTree groups each command under a top node for its scope, then
' selects the node that matches the active application. WriteCommandsToFile fills the CommandNames
' and CommandScope arrays from CommandList and writes an XML grammar file, keeping a backup until
' the write succeeds. PopulateGlobals adds a fixed set of commands and then runs the write,
' grammar reload and tree rebuild in that order, so the file, the loaded grammar and the tree all
' show the new commands.
Option Explicit On

Imports System.Runtime.InteropServices
Imports KeyActionSendKeyNamespace
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu Functions"

    ''' <summary>
    ''' Rebuilds the tree from nothing on each call, so calling it again after CommandList changes
    ''' leaves no stale nodes.
    ''' </summary>
    Private Sub PopulatePhraseTree()

        Dim CE As IDictionaryEnumerator
        Dim TreeNo As System.Windows.Forms.TreeNode
        Dim TempN As System.Windows.Forms.TreeNode
        Dim ScopeN As System.Windows.Forms.TreeNode

        Try
            TreeView1.Nodes.Clear()
        Catch excEmo As Exception
            MsgBox("Unable to clear tree nodes.")
        End Try


        Try
            CE = CommandList.GetEnumerator
        Catch excEnCmd As Exception
            MsgBox("Unable to Enumerate the commands.")
        End Try

        Try
            ' The "Global" node is always added first, so the For Each below always has at least
            ' one node to visit. TempN stays the target for every command whose scope is "G".
            TempN = TreeView1.Nodes.Add("Global")
        Catch excAddG As Exception
            MsgBox("Unable to Add Global Node.")
        End Try

        Dim foundNode As Boolean
        While CE.MoveNext()
            foundNode = False
            For Each TreeNo In TreeView1.Nodes
                ' A scope of "G" goes under the Global node on the first pass. Any other scope is
                ' matched by node text, so a scope written as "Global" also lands under that node.
                If CE.Value.GetScope = "G" Then
                    foundNode = True
                    ScopeN = TempN
                    Exit For
                End If
                If TreeNo.Text = CE.Value.GetScope Then
                    foundNode = True
                    ScopeN = TreeNo
                    Exit For
                End If
            Next
            ' The first command for a new scope creates its top-level node, and later commands
            ' with that scope reuse it.
            If Not foundNode Then ScopeN = TreeView1.Nodes.Add(CE.Value.GetScope)

            Try
                ' Plus signs are removed from the phrase for display only, and the result is
                ' trimmed; the command itself is not changed.
                AddTVNode(ScopeN, Trim(Replace(CE.Value.GetPhrase, "+", "")))
            Catch excAdTr As Exception
                MsgBox("Error adding the command [" + CE.Value.GetPhrase + "] to the Tree.")
            End Try
        End While

        'If application is being run as a COM server by Dragon (when "identity" = "Calsarex")
        'don't collapse the tree.  Otherwise, do.
        If InStr(ainfo.Title, "Calsarex") <= 0 Then

            Dim appname As String
            appname = txtActiveApp.Text

            ' Focuses the active application's node only when a name is given, it is not global,
            ' and the global option is off. Otherwise the Global node is selected.
            If appname.Length > 0 And InStr(appname, "Global") = 0 And optScopeGlobal.Checked = False Then
                Dim NodeSearchCount As Integer
                Dim ndsLen As Integer

                ndsLen = TreeView1.GetNodeCount(False)
                If txtActiveApp.Text > "" Then
                    For NodeSearchCount = 0 To ndsLen - 1
                        ' Prefix match, case-sensitive: app "Word" matches a node titled "Word
                        ' Doc". The first matching node in tree order wins.
                        If Mid(Trim(TreeView1.Nodes.Item(NodeSearchCount).Text.ToString), 1, Len(Trim(CleanUpCRLF(appname)))).Equals(Trim(CleanUpCRLF(appname))) Then
                            Exit For
                        End If
                    Next
                    ' If no node matched, the loop ends with NodeSearchCount = ndsLen, so this
                    ' test fails and the tree keeps its current state.
                    If NodeSearchCount >= 0 And NodeSearchCount < ndsLen Then
                        TreeView1.CollapseAll()
                        ScopeN = TreeView1.Nodes.Item(NodeSearchCount)
                        TreeView1.SelectedNode = ScopeN
                        TreeView1.SelectedNode.Expand()
                        TreeView1.SelectedNode.EnsureVisible()
                    End If
                End If
            Else
                TreeView1.SelectedNode = TempN
                TreeView1.SelectedNode.Expand()
                TreeView1.SelectedNode.EnsureVisible()
            End If

        End If

        ' Clears the edit fields and sets status A, so no command is left half-selected after the
        ' rebuild.
        txtHeard.Text = ""
        txtSayThis.Text = ""
        optStatusA.Checked = True
        optStatusI.Checked = False
        optStatusC.Checked = False
        txtPhrase.Text = ""
        txtNoun.Text = ""
        optCTypeK.Checked = False
        optCTypeS.Checked = False
        optCTypeD.Checked = False
        cmdGetFileName.Enabled = False
        EventTextField.Text = ""

    End Sub
    ''' <summary>
    ''' Writes one DEFINE per command ID, then one RULE per ID, inside a GRAMMAR element. Each
    ''' rule's phrase is written as a plain phrase or as a list of alternatives.
    ''' </summary>
    Private Sub WriteCommandsToFile()

        Dim CE As IDictionaryEnumerator = CommandList.GetEnumerator

        Dim Temp As String

        Dim I As Long

        Dim D As String

        Dim LongCmd As String

        Dim KeyCmd As Long

        Dim ListArr() As String
        Dim SL As String
        Dim Key As String

        Dim ListArr2() As String

        Dim Cmd As String
        Dim Wrk As String
        Dim ScopeList() As String

        Dim Phrase As String
        Try
            'Open up a file for output
            If System.IO.File.Exists(CommandFileName) Then
                FileCopy(CommandFileName, CBackupFileName)
            End If
            FileOpen(1, CommandFileName, OpenMode.Output)
        Catch excOpenFile As Exception
            MsgBox("Unable to open Command file [" & CommandFileName & "] for writing.")
            End
        End Try

        Try
            PrintLine(1, "<!-- The grammar tag surrounds the entire CFG description ")
            PrintLine(1, "  Specify the language of the grammar as ")
            PrintLine(1, "  English-American ('409') -->")
            PrintLine(1, "<GRAMMAR LANGID=""409"">")
            Do While CE.MoveNext()
                ' Grows both arrays with 100 spare slots. For example, ID 250 with UBound 99
                ' resizes them to 350, so the next IDs do not each force a resize.
                If CE.Value.GetID > UBound(CommandNames) Then
                    ReDim Preserve CommandNames(CE.Value.GetID + 100)
                    ReDim Preserve CommandScope(CE.Value.GetID + 100)
                End If
                CommandNames(CE.Value.GetID) = CE.Value.GetRuleName
                'Record the scope(active application) for this command.
                If InStr("|" & CommandScope(CE.Value.GetID), "|" & CE.Value.GetScope & "|") = 0 Then
                    CommandScope(CE.Value.GetID) += CE.Value.GetScope + "|"
                End If
            Loop

            Dim curUB As Long = UBound(CommandNames)
            For I = 0 To curUB
                If Len(Trim(CommandNames(I))) > 0 Then
                    ' Only the first scope recorded for an ID is used to build the lookup key. An
                    ' ID with no name is skipped.
                    ScopeList = Split(CommandScope(I), "|")
                    Temp = ScopeList(0)
                    Key = CommandNames(I)
                    Key = Temp & "\" & Key
                    If CommandList.Contains(Key) Then
                        LongCmd = CommandList(Key).GetRuleName
                        KeyCmd = CommandList(Key).GetID
                        ' Str puts a leading space before positive numbers, and Trim removes it.
                        ' For example, rule "OpenMail" with ID 12 gives <DEFINE><ID
                        ' NAME="OpenMail" VAL="12"/></DEFINE>.
                        D = "<DEFINE><ID NAME=""" & LongCmd & """" & " VAL=" & """" & Trim(Str(KeyCmd)) & """" & "/></DEFINE>"
                        PrintLine(1, D)
                    End If
                End If
            Next

            PrintLine(1, "")
            PrintLine(1, "")

            For I = 0 To curUB
                If Len(Trim(CommandNames(I))) > 0 Then

                    'CommandScope is delimited by "|", we need to split it apart
                    ListArr = Split(CommandScope(I), "|")

                    'We want to pick up commands "A" but only use the first scope(application) listed in that command.
                    SL = ListArr(0)

                    Key = SL & "\" & CommandNames(I)

                    If CommandList.ContainsKey(Key) Then
                        LongCmd = CommandList(Key).GetRuleName
                        KeyCmd = CommandList(Key).GetID
                        Temp = ""
                        ListArr2 = Split(CommandScope(I), "|")
                        ' Split leaves an empty last entry after the trailing "|", and the Len
                        ' test skips it.
                        For Each Wrk In ListArr2
                            If Len(Wrk) > 0 Then
                                Cmd = Wrk & "\" & LongCmd
                                If CommandList.ContainsKey(Cmd) Then
                                    ' Each scope that has this rule adds its command text as an
                                    ' XML comment on the RULE line.
                                    Temp = Temp & "<!-- " & LTrim(CommandList.Item(Cmd).GetString) & " -->"
                                End If
                            End If
                        Next
                        PrintLine(1, "<RULE ID=" & """" & CommandList.Item(Key).GetID & """" & " NAME=" & """" & CommandList.Item(Key).GetRuleName & """" & " TOPLEVEL=""ACTIVE"">" & Temp)
                        Phrase = CommandList.Item(Key).GetPhrase
                        If Len(Phrase) > 0 Then

                            ' A "?" splits the phrase into two parts that may be said in either
                            ' order, with or without words between them.
                            If InStr(Phrase, "?", CompareMethod.Binary) = 0 Then
                                If InStr(Phrase, "$", CompareMethod.Binary) = 0 Then
                                    PrintLine(1, "<P>" & Phrase & "</P>")
                                Else
                                    'special line to allow scrambled word order
                                    Dim SplitWords() As String
                                    Dim ShortPhrase As String
                                    Dim I2 As Integer
                                    ' Each word that starts with "$" becomes "...". For example,
                                    ' "find $name now" becomes "find ... now". A "$" later in a
                                    ' word is kept as it is.
                                    SplitWords = Split(Phrase, " ")
                                    ShortPhrase = ""
                                    For I2 = 0 To SplitWords.Length - 1
                                        ShortPhrase = ShortPhrase + IIf(ShortPhrase.Length > 0, " ", "")
                                        ShortPhrase = ShortPhrase + IIf(Mid(SplitWords(I2), 1, 1) = "$", "...", SplitWords(I2))
                                    Next

                                    PrintLine(1, "<L>")
                                    PrintLine(1, "<P>" & ShortPhrase & "</P>")
                                    PrintLine(1, "</L>")
                                End If
                            Else
                                Dim FirstPart As String
                                Dim SecondPart As String
                                ' For example, "open ? mail" gives FirstPart "open" and SecondPart
                                ' "mail", and four alternatives: "open mail", "mail open", "open
                                ' ... mail" and "mail ... open".
                                FirstPart = Trim(Mid(Phrase, 1, InStr(Phrase, "?", CompareMethod.Binary) - 1))
                                SecondPart = Mid(Phrase, InStr(Phrase, "?", CompareMethod.Binary) + 1, Len(Phrase))
                                ' Any further "?" marks are removed from the second part and are
                                ' not treated as more split points.
                                SecondPart = Trim(Replace(SecondPart, "?", ""))
                                PrintLine(1, "<L>")
                                PrintLine(1, "<P>" & FirstPart & " " & SecondPart & "</P>")
                                PrintLine(1, "<P>" & SecondPart & " " & FirstPart & "</P>")
                                PrintLine(1, "<P>" & FirstPart & " ... " & SecondPart & "</P>")
                                PrintLine(1, "<P>" & SecondPart & " ... " & FirstPart & "</P>")
                                PrintLine(1, "</L>")
                            End If
                        End If

                        PrintLine(1, "</RULE>")
                        PrintLine(1, "")
                    End If
                End If
            Next

            PrintLine(1, "")

            PrintLine(1, "</GRAMMAR>")

            'Close the file
            FileClose(1)

            ' The backup is deleted only after the file is closed without error.
            If System.IO.File.Exists(CBackupFileName) Then
                System.IO.File.Delete(CBackupFileName)
            End If
        Catch excAddElm As Exception
            ' Closes the handle before restoring, so the copy below can overwrite the file.
            FileClose(1)
            MsgBox("Unable to make the changes to the Command file [" & CommandFileName & "].")
            If System.IO.File.Exists(CBackupFileName) Then
                FileCopy(CBackupFileName, CommandFileName)
                System.IO.File.Delete(CBackupFileName)
            End If

        End Try

    End Sub
    ''' <summary>
    ''' The new node uses image 0 normally and image 1 when selected.
    ''' </summary>
    Private Sub AddTVNode(ByRef parentNode As System.Windows.Forms.TreeNode, _
                       ByVal nodeText As String)
        Dim parentsChildNode As New System.Windows.Forms.TreeNode(nodeText, 0, 1)

        parentNode.Nodes.Add(parentsChildNode)
    End Sub
    ''' <summary>
    ''' The commands are added first. Then the file is written, the grammar is reloaded and the tree
    ''' is rebuilt, and the notice is spoken asynchronously so the form does not wait for speech to
    ''' finish.
    ''' </summary>
    Public Sub PopulateGlobals()

        'Put in some global commands
        CheckAndAddToCommandList("next song", "{CtrlDown}{Right}{CtrlUp}", "K", "Next", "iTunes", False, "")
        CheckAndAddToCommandList("previous song", "{CtrlDown}{Left}{CtrlUp}", "K", "Previous", "iTunes", False, "")

        CheckAndAddToCommandList("Cinema Now Website", "http://www.cinemanow.com", "C", "cinema now", "Global", False, "")
        CheckAndAddToCommandList("Netflix Website", "http://www.netflix.com", "C", "net flicks", "Global", False, "")
        CheckAndAddToCommandList("Movie Link Website", "http://www.movielink.com", "C", "movie link", "Global", False, "")
        CheckAndAddToCommandList("priveVex Website", "http://www.dalrorio.com", "C", "in handsed", "Global", False, "")
        CheckAndAddToCommandList("Yahoo Music Website", "http://music.yahoo.com", "C", "Yahoo", "Global", False, "")

        CheckAndAddToCommandList("iTunes Website", "http://www.apple.com/itunes", "C", "i Tunes", "Global", False, "")
        CheckAndAddToCommandList("Open Outlook", "outlook", "C", "", "Global", False, "")
        CheckAndAddToCommandList("Open Outlook Express", "msimn", "C", "", "Global", False, "")
        CheckAndAddToCommandList("Open Media Player", "wmplayer", "C", "", "Global", False, "")
        CheckAndAddToCommandList("Maximize", "{Maximize}", "K", "", "Global", False, "")
        CheckAndAddToCommandList("Mimimize", "{Minimize}", "K", "", "Global", False, "")
        CheckAndAddToCommandList("Show Commands", "{Show Edit}", "S", "", "Global", False, "")
        CheckAndAddToCommandList("Hide Commands", "{Hide Menu}", "S", "", "Global", False, "")
        CheckAndAddToCommandList("Add New Command", "{Add New}", "S", "", "Global", False, "")

        WriteCommandsToFile()
        LoadDefaultCnCGrammar()
        PopulatePhraseTree()
        Voice.Speak("New global commands have been added.", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

#End Region

End Class

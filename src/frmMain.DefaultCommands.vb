' Builds the form's default voice-command table and then saves it. CreateCommandFile empties
' CommandList and the 1-based CommandScope and CommandNames arrays. It then picks one of four
' fixed command sets by substring tests on ainfo.Title. Each entry goes through the same three
' steps: construct a CommandClass carrying the running ID i, add it to CommandList under a key
' made from its scope and rule name, and append its scope and a pipe to CommandScope at that ID.
' WriteCommandsToFile runs only after the whole set is built. Any runtime error jumps to a handler
' that reports either a duplicate phrase or a general failure.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports SpeechLib
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Save Command File "
    ''' <summary>
    ''' Rebuilds the defaults from scratch on every call, so whatever CommandList held before the
    ''' call is discarded. There are three ways out. The normal one ends after WriteCommandsToFile.
    ''' The duplicate-phrase path returns early after a message, skips the write and leaves
    ''' CommandList holding only the entries added before the failure. The general-failure path
    ''' shows a message and then reaches the End statement, which stops the whole application rather
    ''' than returning to the caller.
    ''' </summary>
    Public Sub CreateCommandFile()

        ' Arms the unstructured handler for the whole body, so a failure in any constructor call,
        ' Add or array store jumps to CreateCommandErr instead of propagating to the caller. One
        ' label serves every entry, so the handler has to work out the cause afterwards from
        ' CommandDefinition, which holds the most recently constructed entry at that moment.
        On Error GoTo CreateCommandErr
        Dim i As Integer
        ' This value is overwritten by the For loops below; the assignment that matters is the
        ' reset to 1 after them.
        i = 1
        ' Clearing first lets a second call start from an empty table. Without it, the first Add
        ' of a repeated run would meet the key left over from the previous run. If Add rejects
        ' existing keys, that would send the run into the handler's duplicate-phrase path.
        CommandList.Clear()


        ' One variable is reused for every entry rather than one per command. The handler reads it
        ' after a failure, so it has to stay in scope for the whole procedure and keep pointing at
        ' the last entry built. If a failure happens before the first New CommandClass, it is
        ' still Nothing when the handler reads it.
        Dim CommandDefinition As CommandClass


        ' Both arrays are treated as 1-based, matching IDs that start at 1, so index 0 is never
        ' reset. Resetting every slot matters because the scope line in each entry appends to the
        ' slot instead of assigning it. A slot left over from an earlier run would otherwise keep
        ' its old scope text in front of the new one.
        For i = 1 To UBound(CommandScope)
            CommandScope(i) = ""
        Next i

        ' No entry in this method writes to CommandNames, so after the call every slot from 1 to
        ' its upper bound holds an empty string.
        For i = 1 To UBound(CommandNames)
            CommandNames(i) = ""
        Next i

        ' The For loops leave i one past the last upper bound. For example, it is 501 if
        ' UBound(CommandNames) is 500, so it has to go back to 1 before the first entry. Without
        ' this reset the first ID would be that leftover value and could index past CommandScope's
        ' upper bound, which would raise an error into the handler.
        i = 1


        ' The edition is chosen by substring tests on the title, and the first match wins. InStr
        ' returns 0 when the text is absent. By default it compares case-sensitively, so 'media'
        ' in lower case would not match 'Media'. The Skype test has to stay ahead of the plain
        ' 'Calsarex' test: a title containing 'Calsarex for Skype' also contains 'Calsarex'
        ' and would otherwise get the general set. A title containing both 'Media' and
        ' 'Calsarex' gets the Media set, because that test runs first. Any title that matches
        ' none of the three falls to the final Else.
        If InStr(ainfo.Title, "Media") > 0 Then


            ' Every entry below follows one fixed pattern. The running counter i is the first
            ' constructor argument, and the next two lines read it back through GetID to index
            ' CommandScope. In this first set, the first six entries carry a web address as their
            ' action text and end with the same trailing arguments.
            CommandDefinition = New CommandClass(i, "Cinema Now Website", "C", "Cinema Now website", False, "", "http://www.cinemanow.com", False, 3, "A", "Global", "", False)
            ' The key is GetScope, a backslash, then GetRuleName. Two entries may therefore share
            ' a rule name only if their scopes differ. A second Add with an existing key is the
            ' case the handler at CreateCommandErr reports as a duplicate phrase, and it matches
            ' on exactly these two values.
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            ' Appends instead of assigning, so the slot reads as a pipe-terminated list. After the
            ' reset loops each slot starts empty and gets exactly one scope here, giving the scope
            ' text followed by a single '|'. Because the index is the ID, an ID above
            ' UBound(CommandScope) raises an error and jumps to the handler.
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            ' Advancing i after the three steps keeps IDs consecutive and unique. If an increment
            ' were skipped, the next entry would reuse the same ID, and its scope would be
            ' appended to the same CommandScope slot, leaving two pipe-separated scopes there.
            i = i + 1

            CommandDefinition = New CommandClass(i, "Netflix Website", "C", "Net Flix website", False, "", "http://www.netflix.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            CommandDefinition = New CommandClass(i, "Movielink Website", "C", "Movie Link website", False, "", "http://www.movielink.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            CommandDefinition = New CommandClass(i, "nHANDZ Website", "C", "inHANDZ website", False, "", "http://www.nhandz.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            ' The website entries in this set spell their phrases with a capital letter. The same
            ' sites in the fourth set use different letter case, but the two sets never run in the
            ' same call.
            CommandDefinition = New CommandClass(i, "Yahoo Music Website", "C", "Yahoo Music website", False, "", "http://music.yahoo.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            CommandDefinition = New CommandClass(i, "iTunes Website", "C", "I Tunes website", False, "", "http://www.apple.com/itunes", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1


            ' These three entries start programs: the action text is a program name rather than a
            ' key sequence, and the phrase begins with a '+' marker. This method stores the marker
            ' as part of the phrase text and does not strip or interpret it.
            CommandDefinition = New CommandClass(i, "Open Outlook", "C", "+open outlook", False, "", "outlook", False, 2, "A", "Global", "Openning e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            CommandDefinition = New CommandClass(i, "Open Outlook Express", "C", "+open outlook express", False, "", "msimn", False, 2, "A", "Global", "Openning e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            ' The same phrase and action also appear in the second and third sets. Only one branch
            ' of the If/ElseIf chain runs per call, so each copy is added at most once per run.
            CommandDefinition = New CommandClass(i, "Open Media Player", "C", "+open media player", False, "", "wmplayer", False, 2, "A", "Global", "Opening media player", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1


            ' Maximize and minimize appear with the same phrases in two other branches. They
            ' cannot collide, because exactly one branch runs per call.
            CommandDefinition = New CommandClass(i, "Maximize the Application", "K", "maximize", False, "", "{Maximize}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The action is a token in braces rather than literal keystrokes, and it is stored in
            ' the entry exactly as written.
            CommandDefinition = New CommandClass(i, "Minimize the Application", "K", "minimize", False, "", "{Minimize}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            ' This branch spells the show and hide phrases in upper case, while the other branches
            ' use lower case. The key is built from the rule name as given, so the stored key
            ' differs by letter case from one edition to another.
            CommandDefinition = New CommandClass(i, "SHOW COMMANDS", "S", "SHOW COMMANDS", False, "", "{Show Edit}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Its action text matches the hide entries in other sets. Identical actions are
            ' allowed; only identical scope-and-rule-name keys are rejected.
            CommandDefinition = New CommandClass(i, "HIDE COMMANDS", "S", "HIDE COMMANDS", False, "", "{Hide Menu}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            ' This is the last entry of the first set. Thirteen entries have taken IDs 1 to 13 and
            ' i now stands at 14, so CommandScope needs an upper bound of at least 13 for a title
            ' that takes this branch.
            i = i + 1


        ElseIf InStr(ainfo.Title, "Calsarex for Skype") > 0 Then

            ' A local flag that gates four blocks in this branch. It starts False and no line in
            ' this method changes it, so as written only the ungated entries are added. Setting it
            ' to True inserts the gated entries between the ungated ones and shifts every later ID
            ' upward.
            Dim IsEnglish As Boolean = False

            'Begin Ver4.3
            CommandDefinition = New CommandClass(i, "Show Commands", "S", "show commands", False, "", "{Show Edit}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Commands", "S", "hide commands", False, "", "{Hide Menu}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' When enabled, this block adds eleven listening and menu entries. They take IDs 3 to
            ' 13 because they come right after the first two entries.
            If IsEnglish Then
                CommandDefinition = New CommandClass(i, "Standby", "S", "standby", False, "", "{Standby}", False, 0, "A", "Global", "Standing by", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Stop Listening", "S", "stop listening", False, "", "{Standby}", False, 0, "A", "Global", "Listening stopped", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Resume", "S", "resume", False, "", "{Resume}", False, 0, "A", "Global", "Listening resumed", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                ' Four phrases in this block share the same resume token as their action. Each
                ' keeps its own phrase, and the phrase is what keeps its key unique.
                CommandDefinition = New CommandClass(i, "Computer", "S", "computer", False, "", "{Resume}", False, 0, "A", "Global", "yes?", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Begin Listening", "S", "begin listening", False, "", "{Resume}", False, 0, "A", "Global", "Listening begun", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Listen to Me", "S", "listen to me", False, "", "{Resume}", False, 0, "A", "Global", "yes?", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Add New Command", "S", "add new command", False, "", "{Add New}", False, 0, "A", "Global", "OK", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                ' The '?' inside 'open ? menu' is part of the phrase string and is stored
                ' verbatim. The same phrase also appears in the fourth set, which never runs in
                ' the same call.
                CommandDefinition = New CommandClass(i, "Open Menu", "S", "open ? menu", False, "", "{Show Menu}", False, 0, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Show Menu", "S", "show menu", False, "", "{Show Menu}", False, 0, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Close Menu", "S", "close ? menu", False, "", "{Hide Menu}", False, 0, "A", "Global", "menu closed", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Hide Menu", "S", "hide menu", False, "", "{Hide Menu}", False, 0, "A", "Global", "menu closed", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If

            ' The ungated entries start again here. With IsEnglish False this one takes ID 3. With
            ' it True, the eleven gated entries above come first and this one takes ID 14.
            CommandDefinition = New CommandClass(i, "Open Browser", "C", "+open browser", False, "", "iexplore", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Email", "C", "+open email", False, "", "outlook", False, 2, "A", "Global", "e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The same launch phrase and action appear in the first and third sets. Because the
            ' branches are exclusive, no run adds it twice.
            CommandDefinition = New CommandClass(i, "Open Media Player", "C", "+open media player", False, "", "wmplayer", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            'End Ver4.3
            If IsEnglish Then
                ' The second gated block. When enabled, it adds four more launch entries right
                ' after the three ungated ones. Their phrases differ from the ungated launches, so
                ' the keys do not collide.
                CommandDefinition = New CommandClass(i, "Open Excel", "C", "+open excel", False, "", "excel", False, 2, "A", "Global", "excel", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Open Word", "C", "+open word", False, "", "winword", False, 2, "A", "Global", "word", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Open Internet", "C", "+open internet", False, "", "iexplore", False, 2, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Open Notepad", "C", "+open notepad", False, "", "notepad", False, 2, "A", "Global", "note pad", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If
            ' The third gated block, with four entries for dictation and word training. Three of
            ' them share one brace token as their action but keep distinct phrases.
            If IsEnglish Then
                CommandDefinition = New CommandClass(i, "Start Dictation", "S", "start dictation", False, "", "{Start Dictation}", False, 0, "A", "Global", "You may begin dictating", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Train Word", "K", "train word", False, "", "{Add Word}", False, 0, "A", "Global", "Ok", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Add Word", "K", "add word", False, "", "{Add Word}", False, 0, "A", "Global", "Ok", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Show Words", "K", "show words", False, "", "{Add Word}", False, 0, "A", "Global", "Ok", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If
            ' The fourth gated block adds twelve entries. Eight use the letter 'L' with plain
            ' button captions as their action, one uses a single typed letter, and three carry
            ' key-chord strings.
            If IsEnglish Then
                CommandDefinition = New CommandClass(i, "OK", "L", "+ok", False, "", "OK", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Cancel", "L", "+cancel", False, "", "Cancel", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Affirmative", "K", "affirmative", False, "", "y", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Open", "L", "+open", False, "", "Open", False, 1, "A", "Global", "opening", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Close", "L", "+close", False, "", "Close", False, 1, "A", "Global", "closing", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Save", "L", "+save", False, "", "Save", False, 1, "A", "Global", "saved", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Yes", "L", "+yes", False, "", "Yes", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "No", "L", "+no", False, "", "No", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                ' Modifier keys are written as paired down and up tokens around a letter, and the
                ' whole sequence is stored as one string. Nothing here checks that every down
                ' token has a matching up token.
                CommandDefinition = New CommandClass(i, "Opening a File", "K", "open ? file", False, "", "{CtrlDown}o{CtrlUp}", True, 1, "A", "Global", "select the file", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Saving a File", "K", "save ? file", False, "", "{AltDown}f{AltUp}s", True, 1, "A", "Global", "saved", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Save File As", "K", "save +as", False, "", "{AltDown}f{AltUp}a", False, 1, "A", "Global", "specify file name", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Printing a File", "K", "file print", False, "", "{CtrlDown}p{CtrlUp}", True, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If
            ' Ungated again. Two phrases here point at the same window-closing token; both are
            ' kept because their phrases differ.
            CommandDefinition = New CommandClass(i, "Closing the Application", "K", "close application", False, "", "{CloseWindow}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Closing the Window", "K", "close window", False, "", "{CloseWindow}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Maximize the Application", "K", "maximize", False, "", "{Maximize}", False, 1, "A", "Global", "OK", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Minimize the Application", "K", "minimize", False, "", "{Minimize}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The last gated block adds three window-navigation entries. The previous-window
            ' entry's phrase is the single word 'window', which is a different key from 'next
            ' window' and 'close window'.
            If IsEnglish Then
                CommandDefinition = New CommandClass(i, "Closing the Document", "K", "close document", False, "", "{CtrlDown}{F4}{CtrlUp}", True, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Next Window", "K", "next window", False, "", "{AltDown}{Tab}{AltUp}", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Previous Window", "K", "window", False, "", "{PrevWindow}", False, 1, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If

            'Begin Ver4.3
            CommandDefinition = New CommandClass(i, "Open Outlook", "C", "+open outlook", False, "", "outlook", False, 2, "A", "Global", "Openning e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Outlook Express", "C", "+open outlook express", False, "", "msimn", False, 2, "A", "Global", "Openning e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The doubled quotes inside the literal are VB's escape for one quote character. The
            ' stored action therefore starts and ends with a quote, which keeps an absolute path
            ' containing spaces together as one quoted token. Unlike the bare program names in the
            ' other launch entries, this one depends on that fixed path.
            CommandDefinition = New CommandClass(i, "go to skype", "C", "go to skype", False, "", """C:\Program Files\Skype\Phone\Skype.exe""", False, 2, "A", "Global", "Openning Skype", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            ' Each of these two entries is a single key chord: a modifier-down token, a page-key
            ' token and a modifier-up token, stored as one string.
            CommandDefinition = New CommandClass(i, "answer call", "K", "answer call", False, "", "{AltDown}{PgUp}{AltUp}", False, 2, "A", "Global", "Answering", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "hang up", "K", "hang up", False, "", "{AltDown}{PgDn}{AltUp}", False, 2, "A", "Global", "Hanging up", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            'Begin: Ver 5.6
            'simulates pressing the sound check button
            CommandDefinition = New CommandClass(i, "echo sound check", "K", "echo sound check", False, "Skype", "echo123{Enter}", False, 2, "A", "Skype", "Sound Check", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            'End: Ver 5.6

            'End Ver4.3

        ElseIf InStr(ainfo.Title, "Calsarex") > 0 Then

            ' The third set has fourteen commands. Ten are built directly here with IDs 1 to 10,
            ' and the last four go through CheckAndAddToCommandList.
            CommandDefinition = New CommandClass(i, "Show Commands", "S", "show commands", False, "", "{Show Edit}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Commands", "S", "hide commands", False, "", "{Hide Menu}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Browser", "C", "+open browser", False, "", "iexplore", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Email", "C", "+open email", False, "", "outlook", False, 2, "A", "Global", "e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Media Player", "C", "+open media player", False, "", "wmplayer", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Unlike the launch entries before it, this entry's phrase begins with 'go to' rather
            ' than 'open', but it still carries the '+' marker and a bare program name.
            CommandDefinition = New CommandClass(i, "Go to iTunes", "C", "+go to itunes", False, "", "itunes", False, 2, "A", "Global", "Openning i tunes", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Its action is a token in braces instead of a program name, even though it sits among
            ' launch entries.
            CommandDefinition = New CommandClass(i, "Refresh Playlists", "S", "refresh playlists", False, "", "{Refresh Playlists}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The action string contains the same chord-and-letter pair twice in a row. Both
            ' copies are part of the stored text.
            CommandDefinition = New CommandClass(i, "softer", "K", "softer", False, "", "{AltDown}c{AltUp}d{AltDown}c{AltUp}d", False, 1, "A", "iTunes", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Mirrors the entry above with a different final letter in each pair. The two entries
            ' also have different phrases, so their keys differ.
            CommandDefinition = New CommandClass(i, "louder", "K", "louder", False, "", "{AltDown}c{AltUp}u{AltDown}c{AltUp}u", False, 1, "A", "iTunes", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' This entry and the 'stop' call just below carry the same single-key action, so two
            ' phrases map to one keystroke.
            CommandDefinition = New CommandClass(i, "begin playing", "K", "begin playing", False, "", "{Spacebar}", False, 1, "A", "iTunes", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' These four calls do not use the three-line pattern. The counter i is not passed to
            ' CheckAndAddToCommandList, so it stays at 11 through all four calls. Each call passes
            ' the phrase, the action, the same 'K' letter that direct key entries use, an empty
            ' string and a scope string by position.
            CheckAndAddToCommandList("stop", "{Spacebar}", "K", "", "iTunes", False, "")
            CheckAndAddToCommandList("next song", "{CtrlDown}{Right}{CtrlUp}", "K", "", "iTunes", False, "")
            CheckAndAddToCommandList("previous song", "{CtrlDown}{Left}{CtrlUp}", "K", "", "iTunes", False, "")
            CheckAndAddToCommandList("shuffle", "{AltDown}c{AltUp}s", "K", "", "iTunes", False, "")

        Else

            ' This fallback set is by far the largest: 141 entries with IDs 1 to 141. CommandScope
            ' must therefore have an upper bound of at least 141 for any title that matches none
            ' of the first three tests. The first twenty-two entries cover listening, dictation
            ' and reading control and take IDs 1 to 22.
            CommandDefinition = New CommandClass(i, "Standby", "S", "standby", False, "", "{Standby}", False, 0, "A", "Global", "Standing by", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Stop Listening", "S", "stop listening", False, "", "{Standby}", False, 0, "A", "Global", "Listening stopped", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Four phrases here carry the same resume token as their action, just as in the gated
            ' block of the second set.
            CommandDefinition = New CommandClass(i, "Resume", "S", "resume", False, "", "{Resume}", False, 0, "A", "Global", "Listening resumed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Computer", "S", "computer", False, "", "{Resume}", False, 0, "A", "Global", "yes?", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Begin Listening", "S", "begin listening", False, "", "{Resume}", False, 0, "A", "Global", "Listening begun", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Listen to Me", "S", "listen to me", False, "", "{Resume}", False, 0, "A", "Global", "yes?", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Add New Command", "S", "add new command", False, "", "{Add New}", False, 0, "A", "Global", "OK", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "New Tip", "S", "new tip", False, "", "{New Tip}", False, 0, "A", "Global", "Ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' This greeting phrase shares its action with the two show entries added a few lines
            ' below in the non-matching arm of the nested test. Only the phrases need to differ.
            CommandDefinition = New CommandClass(i, "Hello", "S", "hello", False, "", "{Show e-Speaking}", False, 0, "A", "Global", "yes", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Dictation and word training take IDs 9 to 12. Three of them share one brace token
            ' but keep distinct phrases.
            CommandDefinition = New CommandClass(i, "Start Dictation", "S", "start dictation", False, "", "{Start Dictation}", False, 0, "A", "Global", "You may begin dictating", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Train Word", "K", "train word", False, "", "{Add Word}", False, 0, "A", "Global", "Ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Add Word", "K", "add word", False, "", "{Add Word}", False, 0, "A", "Global", "Ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Show Words", "K", "show words", False, "", "{Add Word}", False, 0, "A", "Global", "Ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The reading-control entries, IDs 14 to 22, carry tokens in braces rather than
            ' keystrokes.
            CommandDefinition = New CommandClass(i, "Read All Text", "K", "read all text", False, "", "{Read All Text}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Read Selected Text", "K", "read selected text", False, "", "{Read Selected Text}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Stop Reading", "K", "stop reading", False, "", "{Stop Reading}", False, 0, "A", "Global", "OK", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Pause Reading", "K", "pause reading", False, "", "{Pause Reading}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Resume Reading", "K", "resume reading", False, "", "{Resume Reading}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Read Faster", "K", "read faster", False, "", "{Read Faster}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Read Slower", "K", "read slower", False, "", "{Read Slower}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Skip Ahead", "K", "skip ahead", False, "", "{Skip Ahead}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Skip Back", "K", "skip back", False, "", "{Skip Back}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            'COMMANDS FOR SYLERA
            If InStr(ainfo.Title, "SyleRa") > 0 Then
                ' A second title test, nested inside the fallback, follows the same case-sensitive
                ' InStr rule as the outer chain. Each arm adds exactly two entries, IDs 23 and 24,
                ' so the numbering after this If is the same whichever arm runs.
                CommandDefinition = New CommandClass(i, "Open SyleRa", "S", "open sylera", False, "", "{Show SyleRa}", False, 0, "A", "Global", "OK", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Show SyleRa", "S", "show sylera", False, "", "{Show SyleRa}", False, 0, "A", "Global", "OK", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1

            Else
                ' Its phrase text differs from the other arm, so the keys differ between editions
                ' even though the IDs are the same.
                CommandDefinition = New CommandClass(i, "Open evveTo", "S", "open e speaking", False, "", "{Show e-Speaking}", False, 0, "A", "Global", "OK", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
                CommandDefinition = New CommandClass(i, "Show evveTo", "S", "show e speaking", False, "", "{Show e-Speaking}", False, 0, "A", "Global", "OK", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If
            ' Menu entries, IDs 25 to 28. The open and close phrases carry the '?' marker; the
            ' show and hide phrases do not.
            CommandDefinition = New CommandClass(i, "Open Menu", "S", "open ? menu", False, "", "{Show Menu}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Show Menu", "S", "show menu", False, "", "{Show Menu}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Close Menu", "S", "close ? menu", False, "", "{Hide Menu}", False, 0, "A", "Global", "menu closed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Menu", "S", "hide menu", False, "", "{Hide Menu}", False, 0, "A", "Global", "menu closed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            ' Panel entries for commands, options, skins and import: seventeen of them, with IDs
            ' 29 to 45. Each panel has several phrases bound to the same show or hide token.
            CommandDefinition = New CommandClass(i, "Open Commands", "S", "open commands", False, "", "{Show Edit}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Show Commands", "S", "show commands", False, "", "{Show Edit}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Close Commands", "S", "close commands", False, "", "{Hide Menu}", False, 0, "A", "Global", "commands closed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Commands", "S", "hide commands", False, "", "{Hide Menu}", False, 0, "A", "Global", "commands closed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Options, skins and import follow the same open/show/close/hide phrase pattern. Only
            ' the phrase changes between the two entries that share a token.
            CommandDefinition = New CommandClass(i, "Open Options", "S", "open options", False, "", "{Show Options}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Show Options", "S", "show options", False, "", "{Show Options}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Close Options", "S", "close options", False, "", "{Hide Options}", False, 0, "A", "Global", "options closed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Options", "S", "hide options", False, "", "{Hide Options}", False, 0, "A", "Global", "options closed", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Skins", "S", "open skins", False, "", "{Show Skins}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Show Skins", "S", "show skins", False, "", "{Show Skins}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Close Skins", "S", "close skins", False, "", "{Hide Skins}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Skins", "S", "hide skins", False, "", "{Hide Skins}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Import has three phrases that lead to the same show token and two that lead to the
            ' hide token.
            CommandDefinition = New CommandClass(i, "Import Commands", "S", "import commands", False, "", "{Show Import}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Import", "S", "open import", False, "", "{Show Import}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Show Import", "S", "show import", False, "", "{Show Import}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Close Import", "S", "close import", False, "", "{Hide Import}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Hide Import", "S", "hide import", False, "", "{Hide Import}", False, 0, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Mouse entries, IDs 46 to 53, use the letter 'M' in the third argument and tokens in
            ' braces for button actions.
            CommandDefinition = New CommandClass(i, "Single Left Click", "M", "+left click", False, "", "{MouseLeftClick}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' A second phrase for the same left-click action. Its name differs from the entry
            ' above only by a trailing '2'.
            CommandDefinition = New CommandClass(i, "Single Left Click2", "M", "+select", False, "", "{MouseLeftClick}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Single Right Click", "M", "+right click", False, "", "{MouseRightClick}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Single Right Click2", "M", "+properties", False, "", "{MouseRightClick}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Double Left Click", "M", "+double click", False, "", "{MouseLeftDblClick}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Pressing and releasing the button are split into two commands with separate down and
            ' up tokens, so each half is triggered by its own phrase.
            CommandDefinition = New CommandClass(i, "Begin Drag", "M", "drag item", False, "", "{MouseLeftDown}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "End Drag", "M", "release item", False, "", "{MouseLeftUp}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Add Mouse Click", "K", "add mouse click", False, "", "{Add Mouse Click}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Dialog-button entries use the letter 'L' and plain button captions as action text
            ' rather than brace tokens. This first one takes ID 54, and the group runs to ID 65.
            CommandDefinition = New CommandClass(i, "OK", "L", "+ok", False, "", "OK", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Cancel", "L", "+cancel", False, "", "Cancel", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Sits among the caption entries but uses 'K' with a single typed letter as its
            ' action.
            CommandDefinition = New CommandClass(i, "Affirmative", "K", "affirmative", False, "", "y", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open", "L", "+open", False, "", "Open", False, 1, "A", "Global", "opening", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Close", "L", "+close", False, "", "Close", False, 1, "A", "Global", "closing", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Save", "L", "+save", False, "", "Save", False, 1, "A", "Global", "saved", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Yes", "L", "+yes", False, "", "Yes", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "No", "L", "+no", False, "", "No", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The caption for this entry has two words and matches its phrase apart from the
            ' leading '+', as do the other caption entries.
            CommandDefinition = New CommandClass(i, "Find Next", "L", "+find next", False, "", "Find Next", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Replace", "L", "+replace", False, "", "Replace", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Replace All", "L", "+replace all", False, "", "Replace All", False, 1, "A", "Global", "replacing", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Print", "L", "+print", False, "", "Print", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Editing and navigation keys take IDs 66 to 109. Chords again wrap a letter or key
            ' token between modifier-down and modifier-up tokens.
            CommandDefinition = New CommandClass(i, "Select All", "K", "select all", False, "", "{CtrlDown}a{CtrlUp}", False, 1, "A", "Global", "selected", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "End of Line", "K", "end of line", False, "", "{End}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Beginning of Line", "K", "beginning of line", False, "", "{Home}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Combines a modifier chord with a navigation key. Its paired end-of-document entry
            ' uses the same shape with a different key.
            CommandDefinition = New CommandClass(i, "Beginning of Document", "K", "beginning of document", False, "", "{CtrlDown}{Home}{CtrlUp}", False, 1, "A", "Global", "ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "End of Document", "K", "end of document", False, "", "{CtrlDown}{End}{CtrlUp}", False, 1, "A", "Global", "ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The action is a single space character, not a brace token. Trimming this string
            ' anywhere would leave an empty action.
            CommandDefinition = New CommandClass(i, "Spacebar", "K", "+spacebar", False, "", " ", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Backspace Key", "K", "+backspace key", False, "", "{Backspace}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Delete Key", "K", "+delete key", False, "", "{Delete}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Escape Key", "K", "+escape key", False, "", "{Esc}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Enter Key", "K", "+enter key", False, "", "{Enter}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Upper-case tokens such as this one sit beside mixed-case forms like the one in the
            ' beginning-of-line entry. Both spellings are stored exactly as written.
            CommandDefinition = New CommandClass(i, "Home Key", "K", "+home key", False, "", "{HOME}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "End Key", "K", "+end key", False, "", "{END}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Tab Key", "K", "+tab key", False, "", "{TAB}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Up Arrow Key", "K", "+up arrow", False, "", "{Up}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Each arrow key has two phrases, one naming the key and one saying 'one', both
            ' pointing at the same token. Each pair is next to each other.
            CommandDefinition = New CommandClass(i, "Up One", "K", "+up one", False, "", "{Up}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Down One", "K", "+down one", False, "", "{Down}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Down Arrow Key", "K", "+down arrow", False, "", "{Down}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Left Arrow Key", "K", "+left arrow", False, "", "{Left}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Left One", "K", "+left one", False, "", "{Left}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Right Arrow Key", "K", "+right arrow", False, "", "{Right}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Right One", "K", "+right one", False, "", "{Right}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Here the '+' marker sits on the second word instead of the first, and the eighth
            ' argument is True, as on a few other entries. This method stores both values as
            ' given.
            CommandDefinition = New CommandClass(i, "Page Up", "K", "page +up", False, "", "{PGUP}", True, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Page Down", "K", "page +down", False, "", "{PGDN}", True, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Copy, paste, undo, find and replace are single modifier chords around one letter.
            ' Each entry's last text argument differs while the pattern stays the same.
            CommandDefinition = New CommandClass(i, "Edit Copy", "K", "edit copy", False, "", "{CtrlDown}c{CtrlUp}", False, 1, "A", "Global", "copied", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Edit Paste", "K", "edit paste", False, "", "{CtrlDown}v{CtrlUp}", False, 1, "A", "Global", "pasted", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Edit Undo", "K", "edit undo", False, "", "{CtrlDown}z{CtrlUp}", False, 1, "A", "Global", "ok", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Edit Find", "K", "edit find", False, "", "{CtrlDown}f{CtrlUp}", False, 1, "A", "Global", "find what?", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Search and Replace", "K", "search and replace", False, "", "{CtrlDown}h{CtrlUp}", False, 1, "A", "Global", "replace what?", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' A multi-token sequence stored as one string: line start, shift held, line end, one
            ' step right, shift released, delete. The tokens are kept in exactly this order.
            CommandDefinition = New CommandClass(i, "Deleting a Line", "K", "delete line", False, "", "{Home}{ShiftDown}{End}{Right}{ShiftUp}{Delete}", True, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Opening a File", "K", "open ? file", False, "", "{CtrlDown}o{CtrlUp}", True, 1, "A", "Global", "select the file", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Built from a modifier chord followed by a plain letter outside the chord, unlike the
            ' opening entry above it, which keeps the letter inside the chord.
            CommandDefinition = New CommandClass(i, "Saving a File", "K", "save ? file", False, "", "{AltDown}f{AltUp}s", True, 1, "A", "Global", "saved", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Save File As", "K", "save +as", False, "", "{AltDown}f{AltUp}a", False, 1, "A", "Global", "specify file name", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Printing a File", "K", "file print", False, "", "{CtrlDown}p{CtrlUp}", True, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Closing the Application", "K", "close application", False, "", "{CloseWindow}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Closing the Window", "K", "close window", False, "", "{CloseWindow}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Ctrl with a function-key token, wrapped in the same down/up pair as the other
            ' chords, with True in the eighth position.
            CommandDefinition = New CommandClass(i, "Closing the Document", "K", "close document", False, "", "{CtrlDown}{F4}{CtrlUp}", True, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Maximize the Application", "K", "maximize", False, "", "{Maximize}", False, 1, "A", "Global", "OK", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Minimize the Application", "K", "minimize", False, "", "{Minimize}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Next Window", "K", "next window", False, "", "{AltDown}{Tab}{AltUp}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The phrase is the single word 'window'. Its key stays separate from the 'next
            ' window' and 'close window' keys because the rule name forms part of the key.
            CommandDefinition = New CommandClass(i, "Previous Window", "K", "window", False, "", "{PrevWindow}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The four scroll entries carry brace tokens and short one-word reply texts in the
            ' twelfth position.
            CommandDefinition = New CommandClass(i, "Scroll Down", "K", "scroll down", False, "", "{Scroll Down}", False, 1, "A", "Global", "Down", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Scroll Up", "K", "scroll up", False, "", "{Scroll Up}", False, 1, "A", "Global", "Up", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Scroll Left", "K", "scroll left", False, "", "{Scroll Left}", False, 1, "A", "Global", "Left", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Scroll Right", "K", "scroll right", False, "", "{Scroll Right}", False, 1, "A", "Global", "Right", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Program launches, IDs 110 to 115, each with a bare program name as the action.
            CommandDefinition = New CommandClass(i, "Open Excel", "C", "+open excel", False, "", "excel", False, 2, "A", "Global", "excel", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Word", "C", "+open word", False, "", "winword", False, 2, "A", "Global", "word", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Email", "C", "+open email", False, "", "outlook", False, 2, "A", "Global", "e mail", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open PowerPoint", "C", "+open powerpoint", False, "", "powerpnt", False, 2, "A", "Global", "power point", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Internet", "C", "+open internet", False, "", "iexplore", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Open Notepad", "C", "+open notepad", False, "", "notepad", False, 2, "A", "Global", "note pad", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Alias phrases that say 'start' instead of 'open' for the same six programs, IDs 116
            ' to 121. Their actions repeat the ones above, which is allowed because only keys must
            ' be unique.
            CommandDefinition = New CommandClass(i, "Start Excel", "C", "+start excel", False, "", "excel", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Start Word", "C", "+start word", False, "", "winword", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Start Email", "C", "+start email", False, "", "outlook", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Start PowerPoint", "C", "+start powerpoint", False, "", "powerpnt", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Start Internet", "C", "+start internet", False, "", "iexplore", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Start Notepad", "C", "+start notepad", False, "", "notepad", False, 2, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Switch entries, IDs 122 to 127, use the letter 'K' and a brace token naming the
            ' target instead of a program name.
            CommandDefinition = New CommandClass(i, "Switch To Excel", "K", "switch to excel", False, "", "{Switch To Excel}", False, 2, "A", "Global", "Switching", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Switch To Word", "K", "switch to word", False, "", "{Switch To Winword}", False, 2, "A", "Global", "Switching", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Switch To Email", "K", "switch to email", False, "", "{Switch To Outlook}", False, 2, "A", "Global", "Switching", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Switch To PowerPoint", "K", "switch to powerpoint", False, "", "{Switch To Powerpoint}", False, 2, "A", "Global", "Switching", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Switch To Internet", "K", "switch to internet", False, "", "{Switch To Internet}", False, 2, "A", "Global", "Switching", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Switch To Notepad", "K", "switch to notepad", False, "", "{Switch To Notepad}", False, 2, "A", "Global", "Switching", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Page refresh and back/forward chords take IDs 128 to 130.
            CommandDefinition = New CommandClass(i, "Refresh Page", "K", "refresh", False, "", "{CtrlDown}r{CtrlUp}", False, 1, "A", "Global", "refreshing", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Go Back", "K", "go back", False, "", "{AltDown}{Left}{AltUp}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Go Forward", "K", "go forward", False, "", "{AltDown}{Right}{AltUp}", False, 1, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' Website entries start here at ID 131. The six general sites take IDs 131 to 136.
            CommandDefinition = New CommandClass(i, "Google Website", "C", "google website", False, "", "http://www.google.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Yahoo Website", "C", "yahoo website", False, "", "http://www.yahoo.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Altavista Website", "C", "altavista website", False, "", "http://www.altavista.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "MSN Website", "C", "m s n website", False, "", "http://www.msn.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Microsoft Website", "C", "microsoft website", False, "", "http://www.microsoft.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "eBay Website", "C", "e bay website", False, "", "http://www.ebay.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1

            ' Repeats the nested title test used for the show entries. Both tests look for the
            ' same substring in ainfo.Title, so for a given title they choose matching arms.
            If InStr(ainfo.Title, "SyleRa") > 0 Then
                ' Whichever arm runs adds one website entry with ID 137.
                CommandDefinition = New CommandClass(i, "SyleRa Website", "C", "sylera website", False, "", "http://www.reseller.example", False, 3, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            Else
                CommandDefinition = New CommandClass(i, "evveTo Website", "C", "e speaking website", False, "", "http://www.vendor.example", False, 3, "A", "Global", "", False)
                CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
                CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
                i = i + 1
            End If

            ' The last four media sites take IDs 138 to 141. Their phrase casing differs from the
            ' same sites in the first set, which never runs in the same call.
            CommandDefinition = New CommandClass(i, "Cinema Now Website", "C", "cinema now website", False, "", "http://www.cinemanow.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Netflix Website", "C", "Net Flix website", False, "", "http://www.netflix.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            CommandDefinition = New CommandClass(i, "Yahoo Music Website", "C", "yahoo music website", False, "", "http://music.yahoo.com", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1
            ' The final entry, ID 141. After it, i stands at 142 and control leaves the If chain
            ' for the write.
            CommandDefinition = New CommandClass(i, "iTunes Website", "C", "I tunes website", False, "", "http://www.apple.com/itunes", False, 3, "A", "Global", "", False)
            CommandList.Add(CommandDefinition.GetScope & "\" & CommandDefinition.GetRuleName, CommandDefinition)
            CommandScope(CommandDefinition.GetID) = CommandScope(CommandDefinition.GetID) & CommandDefinition.GetScope & "|"
            i = i + 1


        End If


        ' Reached only after every entry in the chosen set has been added without an error. The
        ' handler paths below never call the write.
        WriteCommandsToFile()
        ' Without this exit, a successful run would fall through into the handler code below and
        ' report an error.
        Exit Sub

' Reached from any failure above. The handler searches the table for an entry whose key parts
' match the latest CommandDefinition. When a duplicate Add fails, that object has not been stored
' yet, so a match means an earlier entry already owns the key.
CreateCommandErr:       'if we encounter an error on the command
        On Error GoTo CreateCommandFailed
        Dim commandEnumerator As IDictionaryEnumerator
        ' The enumerator visits stored entries in whatever order the dictionary produces. The
        ' search does not depend on that order because it stops at the first match.
        commandEnumerator = CommandList.GetEnumerator()
        ' Value is typed Object, so the GetRuleName and GetScope calls in the loop rely on late
        ' binding, which Option Strict Off permits.
        While commandEnumerator.MoveNext()
            ' A stored command with the failing command's scope and rule name, the parts of its
            ' key, shows the duplicate message. If there is none, the loop runs to the end and
            ' execution drops into CreateCommandFailed.
            If commandEnumerator.Value.GetRuleName = CommandDefinition.GetRuleName And commandEnumerator.Value.GetScope = CommandDefinition.GetScope Then
                ' Shown for the first matching entry. The Exit Sub after it returns without
                ' writing the file. CommandList keeps the entries added before the failure, and
                ' CommandScope is filled only up to their IDs.
                MsgBox("Error. Duplicate Command Phrase [" & CommandDefinition.GetRuleName & "]", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End While
' Also reached by falling out of the loop when no stored entry matches, so every error that is not
' a duplicate phrase ends here.
CreateCommandFailed:
        ' The message box waits for the user to dismiss it before the End statement stops the
        ' application. The text names CreateCommandFile so the report points back to this method.
        MsgBox("Error creating the command file!" & vbCrLf & "Improper Syntax in: CreateCommandFile()" & vbCrLf & "Please contact e-Speaking for support.", MsgBoxStyle.Critical)
        End  'exits the application because without a command file it's useless
    End Sub
#End Region

End Class

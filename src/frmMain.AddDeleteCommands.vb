' Keeps the in-memory voice command table, adds and deletes its entries from the form, and holds
' two helpers that send keystrokes. Each command sits in CommandList under the key "scope\rule
' name". Two parallel arrays, indexed by command ID, hold the rule name and a pipe-terminated list
' of the scopes that share that ID, such as "Global|Notepad|". An added phrase reuses the ID of
' the same phrase in another scope, or else takes one more than the highest ID seen. A delete
' removes its scope from that list. After the button handlers change the table, they save it,
' reload the grammar and rebuild the phrase tree.
Option Explicit On
Imports SpeechLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one key press and its release through a single SendInput call with a two-element input
    ''' array.
    ''' </summary>
    Public Sub SendKey(ByVal bKey As Byte)
        Dim GInput(1) As GENERALINPUT
        Dim KInput As KEYBDINPUT
        KInput = New KEYBDINPUT
        KInput.wVk = bKey
        KInput.dwFlags = 0
        ' dwFlags 0 on the first event means key down; the second event is built after
        ' KEYEVENTF_KEYUP is set, so it is the release.
        GInput(0).dwType = INPUT_KEYBOARD
        GInput(0).xi = KInput
        KInput.dwFlags = KEYEVENTF_KEYUP
        GInput(1).dwType = INPUT_KEYBOARD
        GInput(1).xi = KInput
        ' SendInput takes the event count and the byte size of one GENERALINPUT; submitting both
        ' events in one call keeps the press and the release adjacent in the input stream.
        SendInput(2, GInput, System.Runtime.InteropServices.Marshal.SizeOf(GInput(0)))
    End Sub

    ''' <summary>
    ''' Taps a virtual key with keybd_event, marking both the down and up events as extended keys.
    ''' </summary>
    Public Sub PressKeyVK(ByVal keyPress As enumKeys)
        ' MapVirtualKey with mapping type 0 turns the virtual key into its scan code, which is
        ' passed along with the key.
        Win32API.keybd_event(keyPress, Win32API.MapVirtualKey(keyPress, 0), KEYEVENTF_EXTENDEDKEY, 0)
        Win32API.keybd_event(keyPress, Win32API.MapVirtualKey(keyPress, 0), KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
    End Sub

    ''' <summary>
    ''' Keeps only the letters a to z, digits, space, '+' and '?'; each character is tested in lower
    ''' case but copied in its original case. For example, "Open-File!" becomes "OpenFile", and an
    ''' empty input returns "".
    ''' </summary>
    Private Function CheckedPhrase(ByVal CheckThisPhrase As String) As String
        Dim NewPhrase As String = ""
        Dim i As Integer
        For i = 1 To Len(CheckThisPhrase)
            NewPhrase = NewPhrase + IIf(InStr("abcdefghijklmnopqrstuvwxyz 1234567890+?", LCase(Mid(CheckThisPhrase, i, 1))) > 0, Mid(CheckThisPhrase, i, 1), "")
        Next
        Return NewPhrase
    End Function

    ''' <summary>
    ''' Adds one command without any dialogs, and does nothing when the phrase already exists in the
    ''' given scope.
    ''' </summary>
    Private Sub CheckAndAddToCommandList(ByVal MyPhrase As String, ByVal MyKeys As String, ByVal MyType As String, ByVal MySayThis As String, ByVal MyScope As String, ByVal MyDirectX As Boolean, ByVal MyAppName As String)
        Dim ic As System.Collections.IDictionaryEnumerator
        Dim FullRuleName As String
        Dim FoundPhrase As String
        Dim HighestID As Integer
        Dim NewCommandID As Integer
        Dim LowerPhrase As String
        Dim OkToAdd As Boolean = True
        HighestID = 0
        MyPhrase = CheckedPhrase(MyPhrase)
        ' LowerPhrase drops '+' and '?' and is lower-cased to make the rule name; PlainPhrase
        ' keeps '?' so the ID-sharing test compares phrases as they are stored.
        LowerPhrase = LCase(Replace(Replace(RTrim(LTrim(MyPhrase)), "+", ""), "?", ""))
        Dim PlainPhrase As String = Replace(RTrim(LTrim(MyPhrase)), "+", "")
        Dim NewFullRuleName As String = MyScope & "\" & LowerPhrase
        ic = CommandList.GetEnumerator()
        NewCommandID = 0
        Do While ic.MoveNext()
            Dim CurrentScope As String
            Dim CurrentPhrase As String = Trim(Replace(Trim(ic.Value.GetPhrase()), "+", ""))
            CurrentScope = ic.Value.GetScope()
            FoundPhrase = Trim(Replace(ic.Value.GetPhrase(), "+", ""))
            FullRuleName = CurrentScope & "\" & FoundPhrase
            ' The duplicate test ignores '+' and letter case. A hit in the same scope cancels the
            ' add; leaving the loop early does no harm because the ID scan results are then not
            ' used.
            If Trim(LCase(Replace(MyPhrase, "+", ""))) = LCase(CurrentPhrase) And CurrentScope = MyScope Then
                OkToAdd = False
                Exit Do
            End If
            If ic.Value.GetID() > HighestID Then HighestID = ic.Value.GetID()
            ' The same phrase under a different scope shares that entry's ID, so one ID can cover
            ' several scopes; if several entries match, the last one enumerated wins.
            If LCase(FoundPhrase) = LCase(PlainPhrase) And FullRuleName <> NewFullRuleName Then
                NewCommandID = ic.Value.GetID()
            End If
        Loop
        If OkToAdd Then
            HighestID = HighestID + 1
            ' Example: IDs 1 to 5 exist and "open file" is already in Global with ID 3. Adding it
            ' for Notepad gives ID 3, while an unseen phrase gets 6.
            If NewCommandID = 0 Then NewCommandID = HighestID
            LowerPhrase = LCase(Trim(Replace(Replace(MyPhrase, "+", ""), "?", "")))
            Dim NewCommand As CommandClass = New CommandClass(NewCommandID, LowerPhrase, MyType, CheckedPhrase(MyPhrase), MyDirectX, MyAppName, MyKeys, True, 2, "A"c, MyScope, MySayThis, False)
            ' Both arrays grow before the ID gets within 10 slots of their upper bound. With a
            ' bound of 50, ID 41 exceeds 40, so both are resized to bound 141 and keep their
            ' existing entries.
            If NewCommand.GetID() > UBound(CommandNames, 1) - 10 Or NewCommand.GetID() > UBound(CommandScope, 1) - 10 Then
                ReDim Preserve CommandNames(NewCommand.GetID() + 100)
                ReDim Preserve CommandScope(NewCommand.GetID() + 100)
            End If
            CommandList.Add(NewCommand.GetScope() & "\" & NewCommand.GetRuleName(), NewCommand)
            ' The scope is appended only if it is not already an entry of this ID's list.
            If InStr("|" & CommandScope(NewCommand.GetID()), "|" & NewCommand.GetScope() & "|") = 0 Then
                CommandScope(NewCommand.GetID()) &= NewCommand.GetScope() & "|"
            End If
            ' Overwrites whatever name a shared ID already held.
            CommandNames(NewCommand.GetID()) = NewCommand.GetRuleName()
        End If
    End Sub

    ''' <summary>
    ''' Removes the first entry whose rule name and scope equal the arguments exactly, and updates
    ''' the per-ID arrays; if nothing matches, nothing changes.
    ''' </summary>
    Private Sub CheckAndDeleteFromCommandList(ByVal MyPhrase As String, ByVal MyScope As String)
        Dim ic As System.Collections.IDictionaryEnumerator = CommandList.GetEnumerator()
        ic.Reset()
        Dim CurrentScope As String
        Dim CurrentID As Integer
        Dim CurrentRuleName As String
        Dim Found As Boolean = False
        Do While ic.MoveNext()
            CurrentRuleName = ic.Value.GetRuleName()
            CurrentID = ic.Value.GetID()
            CurrentScope = ic.Value.GetScope()
            If CurrentRuleName = MyPhrase And CurrentScope = MyScope Then
                Found = True
                Exit Do
            End If
        Loop
        If Found Then
            ' The ID's name stays while another scope still holds the same phrase.
            CommandScope(CurrentID) = Mid(Replace("|" & CommandScope(CurrentID), "|" & MyScope & "|", "|"), 2)
            If Len(CommandScope(CurrentID)) = 0 Then CommandNames(CurrentID) = ""
            ' The key is removed only after the enumeration loop has ended, so the enumerator is
            ' never advanced over a changed collection.
            CommandList.Remove(MyScope & "\" & CurrentRuleName)
        End If
    End Sub

    ''' <summary>
    ''' Both option handlers run the same code and read both buttons, so whichever event fires,
    ''' ListeningMode follows the option that is checked now before the status display refreshes.
    ''' </summary>
    Private Sub optMicrophoneOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMicrophoneOn.CheckedChanged
        If optMicrophoneOn.Checked Then ListeningMode = SpeechRecognizerState.SRSActive
        If optMicrophoneOff.Checked Then ListeningMode = SpeechRecognizerState.SRSInactiveWithPurge
        ShowListeningStatus()
    End Sub

    ''' <summary>
    ''' Same logic as the handler above, so the order in which the two CheckedChanged events arrive
    ''' does not matter.
    ''' </summary>
    Private Sub optMicrophoneOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMicrophoneOff.CheckedChanged
        If optMicrophoneOn.Checked Then ListeningMode = SpeechRecognizerState.SRSActive
        If optMicrophoneOff.Checked Then ListeningMode = SpeechRecognizerState.SRSInactiveWithPurge
        ShowListeningStatus()
    End Sub

    ''' <summary>
    ''' Picks the scope for a new command. It returns Global whenever the active window title
    ''' contains "Media". Otherwise it returns the active application name, but only if the
    ''' specific-scope option is set and the name is not empty.
    ''' </summary>
    Private Function ValidatedScope() As Object
        If InStr(ainfo.Title, "Media") > 0 Then
            Return "Global"
        End If
        If optScopeSpecific.Checked And Len(txtActiveApp.Text) > 0 Then
            Return txtActiveApp.Text
        End If
        Return "Global"
    End Function

    ''' <summary>
    ''' Validates the form fields, rejects duplicates, assigns an ID, stores the command and then
    ''' refreshes the file, the grammar and the tree.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim newcommand As CommandClass
        Dim ic As System.Collections.IDictionaryEnumerator
        Dim StoredPhrase As String
        Dim StoredScope As String
        Dim ValidScope As String
        Dim MyKey As String
        Dim MyPhrase As String
        Dim CurrentPhrase As String
        Dim FullNameOfMatchedRule As String
        Dim FullNameOfNewRule As String
        Dim NewCommandID As Integer
        Dim HighestID As Integer
        Dim FoundPhrase As String
        ' MyKey drops '+' and '?' to build the dictionary key to check; MyPhrase keeps '?' for the
        ' ID-sharing comparison below.
        MyKey = Trim(Replace(Replace(Microsoft.VisualBasic.RTrim(Microsoft.VisualBasic.LTrim(txtPhrase.Text)), "+", ""), "?", ""))
        MyPhrase = Trim(Replace(Microsoft.VisualBasic.RTrim(Microsoft.VisualBasic.LTrim(txtPhrase.Text)), "+", ""))
        ValidScope = ValidatedScope()
        FullNameOfNewRule = ValidScope & "\" & MyKey
        ' A quick exit when the exact key already exists; the loop below repeats the check against
        ' stored phrases without regard to letter case.
        If CommandList.Contains(FullNameOfNewRule) Then
            Voice.Speak("Cannot add.  Command/macro already exists for " & MyKey & ".", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot add.  Command/macro already exists for " & "[" & MyKey & "].")
            Exit Sub
        End If
        If Not PhraseBoxValidated("add") Then Exit Sub
        If optCTypeD.Checked = False And optCTypeK.Checked = False And optCTypeS.Checked = False Then
            Voice.Speak("Must specify the type of command", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot add.  Must specify if this is a system command, keyboard macro, media, or document.")
            optCTypeK.Focus()
            Exit Sub
        End If
        ' When no status option is chosen, the status defaults to Active.
        If optStatusA.Checked = False And optStatusI.Checked = False And optStatusC.Checked = False Then
            optStatusA.Checked = True
        End If
        If Microsoft.VisualBasic.Len(Microsoft.VisualBasic.Trim(EventTextField.Text)) = 0 Then   ' Cannot add a Null command
            Voice.Speak("Must enter the keystrokes or command to be executed", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Cannot add.  You must enter the keystrokes/command to be executed.")
            EventTextField.BackColor = System.Drawing.Color.Yellow
            EventTextField.Focus()
            Exit Sub
        End If
        HighestID = 0
        ic = CommandList.GetEnumerator()
        CurrentPhrase = Microsoft.VisualBasic.Trim(txtPhrase.Text)
        NewCommandID = 0
        Do While ic.MoveNext()
            FoundPhrase = Microsoft.VisualBasic.Trim(Replace(ic.Value.GetPhrase(), "+", ""))
            StoredScope = ic.Value.GetScope()
            FullNameOfMatchedRule = StoredScope & "\" & FoundPhrase
            StoredPhrase = Microsoft.VisualBasic.Trim(ic.Value.GetPhrase())  ' Get the spoken phrase
            ' This compares the trimmed text box phrase, '+' and '?' included, with each stored
            ' phrase in the same scope, ignoring case.
            If LCase(CurrentPhrase) = LCase(StoredPhrase) And StoredScope = ValidScope Then
                Voice.Speak("Cannot add.  The phrase you have entered closely matches another that has already been defined for use in this context.  Please enter a unique phrase.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                MsgBox("Cannot add.  The phrase you have entered closely matches another that has already been defined for use in this context.  Please enter a unique phrase.")
                txtPhrase.BackColor = System.Drawing.Color.Yellow
                txtPhrase.Focus()
                Exit Sub
            End If
            If ic.Value.GetID > HighestID Then HighestID = ic.Value.GetID()
            If LCase(FoundPhrase) = LCase(MyPhrase) And FullNameOfMatchedRule <> FullNameOfNewRule Then
                NewCommandID = ic.Value.GetID
            End If
        Loop
        HighestID = HighestID + 1
        ' The ID rule matches CheckAndAddToCommandList: reuse the ID of the same phrase from
        ' another scope, or else take the highest ID plus one.
        If NewCommandID = 0 Then NewCommandID = HighestID
        ' Type falls back to "C" when neither K nor D is checked, and status falls back to "A".
        ' The scope is taken straight from the option and the app name, without the title test in
        ' ValidatedScope.
        newcommand = New CommandClass(NewCommandID, txtPhrase.Text, IIf(optCTypeK.Checked, "K", IIf(optCTypeD.Checked, "D", "C")), txtPhrase.Text, _
                                    chkDirectX.Checked, txtNoun.Text, EventTextField.Text, IIf(Me.chkMisc.CheckState = System.Windows.Forms.CheckState.Checked, True, False), 2, _
                                    IIf(optStatusI.Checked, "I", IIf(optStatusC.Checked, "C", "A")), IIf(optScopeSpecific.Checked = True And Microsoft.VisualBasic.Len(txtActiveApp.Text) > 0, txtActiveApp.Text, "Global"), txtSayThis.Text, False)
        ' The arrays grow only once the ID passes the upper bound, adding 100 slots of headroom.
        If newcommand.GetID > UBound(CommandNames) Then
            ReDim Preserve CommandNames(newcommand.GetID + 100)
            ReDim Preserve CommandScope(newcommand.GetID + 100)
        End If
        CommandList.Add(newcommand.GetScope() & "\" & newcommand.GetRuleName(), newcommand)
        ' Appends this scope to the ID's list without the duplicate-entry check that
        ' CheckAndAddToCommandList performs.
        CommandScope(NewCommandID) = CommandScope(NewCommandID) & newcommand.GetScope() & "|"
        CommandNames(newcommand.GetID) = newcommand.GetRuleName
        ' Save, reload the grammar and repopulate the tree, so that the file, the recognizer and
        ' the display all reflect the new entry.
        WriteCommandsToFile()
        LoadDefaultCnCGrammar()
        PopulatePhraseTree()

        If StandardEditionEnabled Then
            cmdNew.Enabled = True
            cmdUpdate.Enabled = False
            cmdDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes either one selected command or, after confirmation, every command under a selected
    ''' scope other than Global.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim ic As System.Collections.IDictionaryEnumerator
        Dim FoundFullRuleName As String
        Dim FoundID As Long
        Dim FoundRuleName As String
        Dim FoundScopeName As String
        Dim CurrentRuleName As String
        Dim CurrentScopeName As String
        Dim CurrentFullRuleName As String
        Dim MoreThanOneCommand As Boolean
        Dim SelectedNode As System.Windows.Forms.TreeNode = TreeView1.SelectedNode

        If SelectedNode Is Nothing Then
            cmdUpdate.Enabled = False
            Voice.Speak("Need to select from list on left", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Need to select from list on left.")
            Exit Sub
        End If
        ic = CommandList.GetEnumerator()
        MoreThanOneCommand = False
        ' A path with no '\' is a top-level scope node, because TreeView joins levels with '\' by
        ' default; command nodes have paths of the form scope\phrase.
        If InStr(SelectedNode.FullPath, "\") = 0 Then
            If SelectedNode.FullPath = "Global" Then
                Voice.Speak("Deleting all Global commands would seriously reduce your ability to use this program.  If you need to delete a Global command, you will need to select that command from the list below. Ok?", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                MsgBox("Deleting all Global commands would seriously reduce your ability to use this program." & vbCrLf & vbCrLf & "If you need to delete a Global command, you will need to select that command from the list below.", MsgBoxStyle.MsgBoxSetForeground)
            Else
                Voice.Speak("Are you sure you wish to delete all voice commands for " & SelectedNode.FullPath & "?", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                If MsgBox("Are you sure you wish to delete all voice commands for " & SelectedNode.FullPath & "?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                    Dim CommandsToDelete As String = ""
                    Dim CommandsToDeleteArray() As String
                    Dim CommandKey As String
                    ' The per-ID arrays are fixed through DeleteThisCommand during the scan, and
                    ' that method only reads CommandList. The keys are collected and removed after
                    ' the loop so the enumeration is not disturbed.
                    Do While ic.MoveNext()
                        CurrentRuleName = Microsoft.VisualBasic.Trim(Replace(ic.Value.GetPhrase(), "+", ""))
                        CurrentScopeName = ic.Value.GetScope()
                        If SelectedNode.Text = CurrentScopeName Then
                            CommandsToDelete = CommandsToDelete & CurrentScopeName & "\" & ic.Value.GetRuleName() & "|"
                            DeleteThisCommand(CurrentRuleName, CurrentScopeName)
                        End If
                    Loop
                    ' Because of the final '|', Split also yields a trailing empty string, which
                    ' is passed to Remove along with the real keys.
                    CommandsToDeleteArray = Microsoft.VisualBasic.Split(CommandsToDelete, "|")
                    For Each CommandKey In CommandsToDeleteArray
                        CommandList.Remove(CommandKey)
                    Next
                    WriteCommandsToFile()
                    LoadDefaultCnCGrammar()
                    PopulatePhraseTree()
                End If
            End If
            Exit Sub
        End If
        Do While ic.MoveNext()
            CurrentRuleName = Microsoft.VisualBasic.Trim(Replace(ic.Value.GetPhrase(), "+", ""))
            CurrentScopeName = ic.Value.GetScope()
            CurrentFullRuleName = CurrentScopeName & "\" & CurrentRuleName
            ' This flag records that the same phrase exists under another scope, so the ID must be
            ' kept for those scopes.
            If SelectedNode.Text = CurrentRuleName And SelectedNode.FullPath <> CurrentFullRuleName Then
                MoreThanOneCommand = True
            End If
            ' The node's full path matches scope plus the stored phrase with '+' removed and
            ' trimmed, the same form the tree shows.
            If SelectedNode.FullPath = CurrentFullRuleName Then
                FoundRuleName = CurrentRuleName
                FoundID = ic.Value.GetID
                FoundFullRuleName = CurrentFullRuleName
                FoundScopeName = CurrentScopeName
            End If
        Loop
        Voice.Speak("Are you sure you wish to delete " & FoundRuleName & "?", SpeechVoiceSpeakFlags.SVSFlagsAsync)
        If MsgBox("Are you sure you wish to delete " & FoundRuleName & "?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
            ' If the ID is used only here, both of its slots are cleared. Otherwise the scope list
            ' is rebuilt without this scope: "Global|Notepad|" minus Notepad splits into Global,
            ' Notepad and an empty piece, which gives "Global|".
            If Not MoreThanOneCommand Then
                CommandNames(FoundID) = ""
                CommandScope(FoundID) = ""
            Else
                Dim FindScopeArray() As String
                Dim ScopeName As String
                FindScopeArray = Microsoft.VisualBasic.Split(CommandScope(FoundID), "|")
                CommandScope(FoundID) = ""
                For Each ScopeName In FindScopeArray
                    If ScopeName <> FoundScopeName And Microsoft.VisualBasic.Len(ScopeName) > 0 Then
                        CommandScope(FoundID) = CommandScope(FoundID) & ScopeName & "|"

                    End If
                Next
                If Microsoft.VisualBasic.Len(CommandScope(FoundID)) = 0 Then
                    MsgBox("Alert")
                End If
            End If
            ' The node path keeps any '?' from the stored phrase, while keys built by
            ' CheckAndAddToCommandList have '?' removed, so it is stripped before the lookup.
            FoundFullRuleName = Replace(FoundFullRuleName, "?", "")
            CommandList.Remove(FoundFullRuleName)
            WriteCommandsToFile()
            LoadDefaultCnCGrammar()
            PopulatePhraseTree()
        End If
    End Sub

    ''' <summary>
    ''' Updates the per-ID arrays for one phrase and scope in the same way cmdDelete_Click does for
    ''' a single command. It asks no question and leaves CommandList alone, because the caller
    ''' removes the keys afterwards.
    ''' </summary>
    Private Sub DeleteThisCommand(ByVal CommandNameToDelete As String, ByVal CommandScopeToDelete As String)
        Dim ic As System.Collections.IDictionaryEnumerator
        Dim FoundFullRuleName As String
        Dim FoundID As Long
        Dim FoundRuleName As String
        Dim FoundScopeName As String
        Dim CurrentRuleName As String
        Dim CurrentScopeName As String
        Dim CurrentFullRuleName As String
        Dim MoreThanOneCommand As Boolean

        ic = CommandList.GetEnumerator()
        MoreThanOneCommand = False
        Do While ic.MoveNext()
            CurrentRuleName = Microsoft.VisualBasic.Trim(Replace(ic.Value.GetPhrase(), "+", ""))
            CurrentScopeName = ic.Value.GetScope()
            CurrentFullRuleName = CurrentScopeName & "\" & CurrentRuleName
            ' The match is exact and case-sensitive on the trimmed phrase with '+' removed; the
            ' same phrase under any other scope keeps the ID alive.
            If CommandNameToDelete = CurrentRuleName And CommandScopeToDelete <> CurrentScopeName Then
                MoreThanOneCommand = True
            End If
            If CommandNameToDelete = CurrentRuleName And CommandScopeToDelete = CurrentScopeName Then
                FoundRuleName = CurrentRuleName
                FoundID = ic.Value.GetID
                FoundFullRuleName = CurrentFullRuleName
                FoundScopeName = CurrentScopeName
            End If
        Loop
        If Not MoreThanOneCommand Then
            CommandNames(FoundID) = ""
            CommandScope(FoundID) = ""
        Else
            Dim FindScopeArray() As String
            Dim ScopeName As String
            ' Empty pieces, including the one after the final '|', are skipped, so the rebuilt
            ' list stays pipe-terminated with no blank entries.
            FindScopeArray = Microsoft.VisualBasic.Split(CommandScope(FoundID), "|")
            CommandScope(FoundID) = ""
            For Each ScopeName In FindScopeArray
                If ScopeName <> FoundScopeName And Microsoft.VisualBasic.Len(ScopeName) > 0 Then
                    CommandScope(FoundID) = CommandScope(FoundID) & ScopeName & "|"

                End If
            Next
            If Microsoft.VisualBasic.Len(CommandScope(FoundID)) = 0 Then
                MsgBox("Alert")
            End If
        End If
    End Sub
End Class

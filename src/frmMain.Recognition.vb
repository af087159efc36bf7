' Handles every recognition event and turns the recognized phrase into an action. A result first
' passes several gates: activation, the scope check and the tutorial target word. It then takes
' one of two routes. The standby and dictation route maps fixed phrases to key strings or types
' the text. The command route maps the rule id to a command name and resolves it to a CommandClass
' by scope key. The command's status letter and type letter then pick the action. Form fields such
' as ListeningMode, PurgeRecognitionUntilTimer, the confirmation pair and AttentionSpanClock carry
' state from one event to the next. Option Strict Off allows the late-bound COM and enumerator
' calls.
Option Strict Off
Option Explicit On

Imports SpeechLib
Imports System.IO
Imports Microsoft.Win32
Imports KeyActionSendKeyNamespace


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control moves by three labels. HandleCommand is reached by falling through from the command
    ''' route or by a GoTo from dictation. MOUSEEVENT is entered from the "M" case or from "K" keys
    ''' that begin with "{Mouse". KeyMacroError is reached only through the error handler, because
    ''' the normal path leaves by the Exit Sub just before it.
    ''' </summary>
    Private Sub RC_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RC.Recognition

        Dim CommandName, CommandScope, CommandPhrase, CurrentCommand, ApplicationName, FullKey As String
        Dim CommandType, CommandRuleName As String
        Dim CommandVCD As CommandClass
        Dim HeardWord As String
        ' Set to True by the confirmation and window-switch paths. It stops the command's Say text
        ' from being spoken at the end of the handler.
        Dim SayNothing As Boolean = False
        Dim NodeIndex, CountOfTreeViewNodes As Integer
        Dim ProgramLines() As String
        Dim PurgedRuleId As Long
        ' While this flag is set, every recognition only brings up the About tab and the
        ' activation form and then returns. No command runs.
        If ForceActivateMessage Then
            Me.Activate()
            TabControl1.SelectedTab = TabAboutPage
            frmMain.DefInstance.txtPhrase.Focus()
            FullWindow = True
            SetWindowHeight()
            ShowActivationForm()
            MsgBox("You need to activate the software before continuing.")
            Exit Sub
        End If
        ' Any result the scope helper rejects for the current active-application text is dropped
        ' before tutorial, dictation or command handling.
        If ThisScope.IsNotOk(txtActiveApp.Text) Then
            Exit Sub
        End If
        ' Tutorial handling only gates the event. Once the target word has been spoken, processing
        ' falls through to the normal routes unless TutorialReturnNow is set.
        If TutorialTopic > 0 Then
            ' FIRST LETS MAKE SURE IF THIS IS A TARGET WORD THAT THEY ARE SAYING THE TARGET WORD THAT'S NEEDED
            If TutorialTargetWord > "" And TutorialTargetWordSpoken = False Then
                ' The whole phrase is read and lowercased. TutorialTargetWord is compared as
                ' stored, so it only matches when it is held in lowercase.
                HeardWord = LCase(Result.PhraseInfo.GetText(0, -1, True))
                ' A "|"-separated target accepts any listed word. For example, target "yes|no" and
                ' heard "no" gives InStr("yes|no|", "no|") > 0, which matches. The test is a
                ' substring search on the word plus "|", not a split list.
                If TutorialTargetWord = HeardWord Or (IIf(InStr(TutorialTargetWord, "|") > 0, IIf(InStr(TutorialTargetWord & "|", HeardWord & "|") > 0, True, False), False)) Then
                    txtHeard.Text = HeardWord
                    TutorialTargetWordSpoken = True
                Else
                    ' These two Speak calls have no async flag, so both sentences finish before
                    ' the asynchronous question starts. The message box then shows while the
                    ' question is still playing.
                    Voice.Speak("You did not say the word: " & TutorialTargetWord & ".  ")
                    Voice.Speak("You said: " & HeardWord & ".  ")
                    Voice.Speak("Do you wish to try again?", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                    ' Yes re-prompts and leaves the tutorial active. No and Cancel both end the
                    ' tutorial by clearing TutorialTopic and then offer voice training.
                    If MsgBox("Do you wish to try again?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                        Voice.Speak("Say the word: " & TutorialTargetWord & ".  ")
                        Exit Sub
                    Else
                        TutorialTopic = 0
                        Voice.Speak("Would you like to perform voice training?", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                        If MsgBox("Would you like to perform voice training?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then

                            ' Opens the recognizer's own training dialog, owned by this form's
                            ' window handle. The handler returns right after, so the phrase that
                            ' was heard is not executed.
                            Me.RC.Recognizer.DisplayUI(Me.Handle.ToInt32, "User Training", "UserTraining")
                        End If
                    End If
                    Exit Sub
                End If
            End If
            ' Lets a tutorial step stop the event after the target-word check, even when the
            ' correct word was heard.
            If TutorialReturnNow = True Then
                Exit Sub
            End If
        End If
        ' Standby and dictation handling. This branch always exits at the end unless a
        ' dictation-mode voice command jumps to HandleCommand.
        If ApplicationState = False Then
            ' The phrase is lowercased once, so every comparison below uses lowercase literals.
            ' The custom stop phrase is lowercased too.
            HeardWord = LCase(Result.PhraseInfo.GetText)
            'going into standby mode.
            'see if we have any of the following commands. the listing of those commands that are performed in this listing say they are SAPI commands
            'and will perform as sapi commands - even if they are not SAPI commands
            If HeardWord = "resume" Then
                ' The "resume" check comes before the ListeningMode tests, so it works from
                ' standby and from dictation alike.
                GoToResumeMode()
                Exit Sub
            ElseIf ListeningMode = 2 And chkStandbySay.Checked = True Then
                Exit Sub
            ElseIf ListeningMode = 1 Then 'dictation only mode
                ' Both the fixed phrase and the user's own stop phrase switch back to command mode
                ' and speak the configured "done dictating" text.
                If HeardWord = "stop dictation" Or HeardWord = LCase(txtStopDictationCommand.Text) Then
                    StartCommandAndControlMode()
                    Voice.Speak(txtDoneDictatingSay.Text, SpeechVoiceSpeakFlags.SVSFlagsAsync)
                    Exit Sub
                ElseIf HeardWord = "show commands" Then
                    Voice.Speak("Here are the voice commands for dictation.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                    ' A new frmDictation is created and shown on each request. There is no Exit
                    ' Sub here, so control reaches the shared exit at the end of this branch.
                    Dim dialog As New frmDictation
                    dialog.TopMost = True
                    dialog.Show()
                ElseIf HeardWord = "standby" Then
                    GoToStandByMode()
                    Exit Sub
                ElseIf HeardWord = "end of document" Then
                    ' Each editing phrase maps to one key string for MySendKeys. Nothing else
                    ' happens for these phrases.
                    MySendKeys.Send("^({End})")
                ElseIf HeardWord = "end of line" Then
                    MySendKeys.Send("{End}")
                ElseIf HeardWord = "beginning of document" Then
                    MySendKeys.Send("^({Home})")
                ElseIf HeardWord = "beginning of line" Then
                    MySendKeys.Send("{Home}")
                ElseIf HeardWord = "select all" Then
                    MySendKeys.Send("^(a)")
                ElseIf HeardWord = "next line" Then
                    ' "next line"/"new line" and "next paragraph"/"new paragraph" are pairs of
                    ' synonyms with identical key strings.
                    MySendKeys.Send("{Enter}")
                ElseIf HeardWord = "new line" Then
                    MySendKeys.Send("{Enter}")
                ElseIf HeardWord = "next paragraph" Then
                    MySendKeys.Send("{Enter,2}")
                ElseIf HeardWord = "new paragraph" Then
                    MySendKeys.Send("{Enter,2}")
                ElseIf HeardWord = "tab key" Then
                    MySendKeys.Send("{Tab}")
                ElseIf HeardWord = "delete key" Then
                    MySendKeys.Send("{Del}")
                ElseIf HeardWord = "backspace key" Then
                    MySendKeys.Send("{Backspace}")
                ElseIf HeardWord = "home key" Then
                    MySendKeys.Send("{Home}")
                ElseIf HeardWord = "end key" Then
                    MySendKeys.Send("{End}")
                ElseIf HeardWord = "escape key" Then
                    MySendKeys.Send("{Esc}")
                ElseIf HeardWord = "space bar" Then
                    MySendKeys.Send("{Spacebar}")
                ElseIf HeardWord = "strike that phrase" Then
                    ' Six spoken phrases ("strike that phrase", "edit undo" and the four delete
                    ' phrases other than "delete last word") all send this same undo key string.
                    MySendKeys.Send("^({z,1,10,100})")
                ElseIf HeardWord = "edit undo" Then
                    MySendKeys.Send("^({z,1,10,100})")
                ElseIf HeardWord = "delete that text" Then
                    MySendKeys.Send("^({z,1,10,100})")
                ElseIf HeardWord = "delete last text" Then
                    MySendKeys.Send("^({z,1,10,100})")
                ElseIf HeardWord = "delete that phrase" Then
                    MySendKeys.Send("^({z,1,10,100})")
                ElseIf HeardWord = "delete last phrase" Then
                    MySendKeys.Send("^({z,1,10,100})")
                ElseIf HeardWord = "delete last word" Then
                    MySendKeys.Send("^(+({Left,1,10,100})){Delete,1,10,100}")
                ElseIf HeardWord = "edit copy" Then
                    MySendKeys.Send("^(c)")
                ElseIf HeardWord = "edit paste" Then
                    MySendKeys.Send("^(v)")
                ElseIf HeardWord = "train word" Then
                    ' Opens the recognizer's add/remove word dialog instead of typing the phrase.
                    Me.RC.Recognizer.DisplayUI(Me.Handle.ToInt32, "Add Words", "AddRemoveWord")
                Else
                    ' With voice commands allowed in dictation, the heard text is tried as a
                    ' command name. Keys are tried in this order: active application, then the
                    ' fixed e-Speaking key when eSpeakingIsActive, then Global, then a scope scan.
                    If chkVcInDictMode.Checked Then
                        CommandName = HeardWord
                        FullKey = txtActiveApp.Text & "\" & CommandName
                        If eSpeakingIsActive Then
                            FullKey = "e-Speaking\" & CommandName
                        End If
                        ' A Global key is only built when the scoped key is missing, so an
                        ' application-specific command hides a global one with the same name.
                        If CommandList.Contains(FullKey) = False Then
                            FullKey = "Global\" & CommandName
                        End If
                        If CommandList.Contains(FullKey) = False Then
                            ' Fallback scan over every command. A phrase counts once its "+"
                            ' characters are removed and it is trimmed. The first entry whose
                            ' scope text appears inside the active-application text and whose
                            ' phrase equals CommandName wins, in enumerator order.
                            Dim e As IDictionaryEnumerator = CommandList.GetEnumerator()
                            While e.MoveNext()
                                CommandPhrase = Trim(Replace(e.Value.GetPhrase, "+", ""))
                                CommandScope = e.Value.GetScope
                                ' The scope only has to be contained in the active-application
                                ' text. For example, scope "Editor" matches active text "Text
                                ' Editor - notes".
                                If InStr(Trim(txtActiveApp.Text), Trim(CommandScope)) > 0 Then
                                    If CommandName = CommandPhrase Then 'found a macro
                                        FullKey = CommandScope & "\" & CommandPhrase
                                        Exit While
                                    End If
                                End If
                            End While
                        End If
                        If CommandList.Contains(FullKey) Then
                            ' Jumps straight to HandleCommand with CommandName already set. This skips
                            ' the purge window and the microphone-off check below, but the
                            ' attention check still applies.
                            GoTo HandleCommand
                        End If
                    End If
                    ' Text that matched no dictation phrase or macro is typed as spoken: each
                    ' character with a meaning in a key string is sent in braces, as itself.
                    MySendKeys.Send(System.Text.RegularExpressions.Regex.Replace(Result.PhraseInfo.GetText, "[+^%~(){}@]", "{$0}"))
                    ' Typing rule: a phrase ending in "," gets one extra space, and one ending in
                    ' "." gets two. For example, "hello." is typed as "hello." followed by two
                    ' spaces.
                    If Mid(Result.PhraseInfo.GetText, Len(Result.PhraseInfo.GetText), 1) = "," Then
                        MySendKeys.Send(" ")
                    End If
                    If Mid(Result.PhraseInfo.GetText, Len(Result.PhraseInfo.GetText), 1) = "." Then
                        MySendKeys.Send("  ")
                    End If
                End If
            End If
            ' Every standby and dictation path ends here unless it jumped to HandleCommand above.
            Exit Sub
        Else
            ' With audio feedback on, results are dropped while PurgeRecognitionUntilTimer is
            ' still ahead of FlashLogoTimer. This discards the speech the program just heard from
            ' itself, using the window set by the Say step at the end.
            If chkAudioFeedback.Checked = True And PurgeRecognitionUntilTimer > FlashLogoTimer Then

                PurgedRuleId = Result.PhraseInfo.Rule.Id
                Exit Sub
            Else
                ' Sets a one-tick window. If FlashLogoTimer is 500, the mark becomes 501, so
                ' another result arriving before the timer reaches 501 is dropped at the check
                ' above when audio feedback is on.
                PurgeRecognitionUntilTimer = FlashLogoTimer + 1
                'FIRST LETS MAKE SURE THAT WE'RE NOT IN STOP RECOGNITION MODE BEFORE WE EVEN CONTINUE
                If ListeningMode >= 3 Then
                    ' ListeningMode 3 and above stop the command route here. The dictation GoTo
                    ' does not pass through this check.
                    txtHeard.Text = "Microphone is turned off"
                    Exit Sub
                End If
                ' The recognized rule id indexes CommandNames to get the command name. The phrase
                ' text itself is not used on this route.
                CommandName = CommandNames(Result.PhraseInfo.Rule.Id)
            End If
        End If
' From here on, CommandName is the only input. It may come from a grammar rule or, in dictation
' mode, from the raw heard text.
HandleCommand:
        ' 4/2012 - MUST VERIFY THAT SOMETHING NEEDS TO BE NEEDED BEFORE YOU START RESPONDING..
        If AttentionMode = 3 Then 'Only Respond After Attention Given
            ' The attention phrase is compared without regard to case and is never executed as a
            ' command. It only restarts the attention clock.
            If LCase(CommandName) = LCase(txtAttentionCommand.Text) Then
                'ATTENTION GIVEN, so record such and show
                Voice.Speak(txtAttentionResponse.Text, SpeechVoiceSpeakFlags.SVSFlagsAsync)
                AttentionSpanClock = FlashLogoTimer
                Exit Sub
            Else
                ' The span is the numeric value times 100 FlashLogoTimer ticks. For example, a
                ' value of 5 allows 500 ticks after the attention phrase. After that, every
                ' command is refused until the phrase is said again.
                If FlashLogoTimer - AttentionSpanClock > Me.numAttentionSpan.Value * 100 Then
                    'IT'S BEEN TOO LONG SINCE THEY GAVE US ATTENTION.. SO NO MORE COMMANDS UNTIL WE GET THE ATTENTION RESPONSE
                    txtHeard.Text = "You must say: '" & txtAttentionCommand.Text & "'"
                    Exit Sub
                End If
            End If
        End If

        ' Command lookup order: active-application key, or the fixed e-Speaking key when
        ' eSpeakingIsActive, then "Global\" plus the name, then a scan by contained scope.
        ' CommandVCD stays Nothing only on the path that exits below.
        FullKey = txtActiveApp.Text & "\" & CommandName
        If eSpeakingIsActive Then
            FullKey = "e-Speaking\" & CommandName
        End If
        If CommandList.Contains(FullKey) Then
            CommandVCD = CommandList.Item(FullKey)
        Else
            FullKey = "Global\" & CommandName
            If CommandList.Contains(FullKey) Then
                CommandVCD = CommandList.Item(FullKey)
            Else

                ' we have an odd condition.  We have a command name that we are to perform.
                ' really, this should not matter what the application scope is.
                ' just find it.. 
                Dim e As IDictionaryEnumerator = CommandList.GetEnumerator()
                ' Same scan as in the dictation route: the first command whose trimmed scope
                ' occurs inside the active-application text and whose "+"-stripped phrase equals
                ' CommandName.
                While e.MoveNext()
                    CommandPhrase = Trim(Replace(e.Value.GetPhrase, "+", ""))
                    CommandScope = e.Value.GetScope
                    If InStr(Trim(txtActiveApp.Text), Trim(CommandScope)) > 0 Then
                        If CommandName = CommandPhrase Then 'found a macro
                            FullKey = CommandScope & "\" & CommandPhrase
                            Exit While
                        End If
                    End If
                End While
                ' FullKey still holds the Global key if the scan found nothing, so this test also
                ' confirms that no match exists.
                If CommandList.Contains(FullKey) Then
                    CommandVCD = CommandList.Item(FullKey)
                Else
                    ' The not-found result is only logged and reported in dictation mode. In every
                    ' other mode an unknown name is dropped silently.
                    If ListeningMode = 1 Then 'diction
                        ThisScope.RecognitionErrorOn(CommandName, txtActiveApp.Text, FullKey)
                        txtHeard.Text = "Not a valid scope for " & CommandName
                        If chkInvalidScope.Checked Then
                            CurrentCommand = txtInvalidScope.Text
                            ' The [C] and [A] placeholders in the user's message take the command
                            ' name and the active application. For example, "Cannot [C] in [A]"
                            ' becomes "Cannot save in Text Editor".
                            CurrentCommand = Replace(CurrentCommand, "[C]", CommandName)
                            CurrentCommand = Replace(CurrentCommand, "[A]", txtActiveApp.Text)
                            ' Speaking a single space with the purge flag stops any speech still
                            ' playing before the message.
                            Voice.Speak(" ", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                            If chkAudioFeedback.Checked = True Then
                                ' With audio feedback, the message is spoken synchronously with
                                ' the talking flag raised. Without it, the message is queued
                                ' asynchronously.
                                ComputerIsTalkingNow = True
                                Voice.Speak(CurrentCommand, SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                                ComputerIsTalkingNow = False
                            Else
                                Voice.Speak(CurrentCommand, SpeechVoiceSpeakFlags.SVSFlagsAsync Or SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                            End If
                        End If
                    End If
                    Exit Sub
                End If
            End If
        End If

        ' The rule name is what the handler shows in txtHeard. The "I" case also compares it with
        ' playlist phrases.
        CommandRuleName = CommandVCD.GetRuleName

        ' Status "I" blocks the command. Status "C" stores it in ConfirmingThisCommand and asks a
        ' question instead of running it.
        If CommandVCD.GetStatus = "I" Then
            txtHeard.Text = "[" & CommandRuleName & "] is inactivated"
            Exit Sub
        ElseIf CommandVCD.GetStatus = "C" Then
            ConfirmingThisCommand = CommandVCD
            NeedToConfirmCommand = True
            Voice.Speak(IIf(Len(CommandVCD.GetSay) = 0, "Should I " & ConfirmingThisCommand.GetRuleName & "?", CommandVCD.GetSay))
            Exit Sub
        ElseIf NeedToConfirmCommand AndAlso Len(ConfirmingThisCommand.GetRuleName) > 0 Then
            CurrentCommand = CommandVCD.GetKeys
            ' Only a key string of "y" or "Yes" confirms. The stored command then replaces the
            ' heard one and runs through the rest of the handler.
            If CurrentCommand = "y" Or CurrentCommand = "Yes" Then
                'WE NEED TO CONFIRM THAT THE COMMAND IS CORRECT AND IT WAS SPOKEN
                CommandVCD = ConfirmingThisCommand
                ' The confirmed command speaks nothing at the end of this handler; its stored Say
                ' text stays for later runs.
                SayNothing = True
                ConfirmingThisCommand = Nothing
                NeedToConfirmCommand = False
            Else
                ' "n", "No" or "{Esc}" cancel the pending command. Any other answer repeats the
                ' question and keeps the confirmation pending.
                If CurrentCommand = "n" Or CurrentCommand = "No" Or CurrentCommand = "{Esc}" Then
                    ConfirmingThisCommand = Nothing
                    SayNothing = True
                    NeedToConfirmCommand = False
                    Exit Sub
                Else
                    Voice.Speak(IIf(Len(ConfirmingThisCommand.GetSay) = 0, "Should I " & ConfirmingThisCommand.GetRuleName & "?", ConfirmingThisCommand.GetSay))
                    Exit Sub
                End If
            End If
        End If
        ' The type letter picks the action. Type "S" runs in this first Select, before the
        ' ListeningMode exit below, so system commands still work in modes 2 and up. All other
        ' types run in the second Select.
        CommandType = CommandVCD.GetcomType()
        Select Case CommandType
            Case "S" 'sapi|system command
                CurrentCommand = CommandVCD.GetKeys
                ' The microphone-off option blocks system commands with a spoken notice, and the
                ' end-of-handler Say step is skipped as well.
                If optMicrophoneOff.Checked Then
                    Voice.Speak("Microphone is turned off", SpeechVoiceSpeakFlags.SVSFlagsAsync)
                    Exit Sub
                Else
                    ' Several actions accept both a plain spelling and a braced one, such as
                    ' "standby" and "{Standby}". A key string with no matching case does nothing.
                    Select Case CurrentCommand
                        Case "standby"
                            GoToStandByMode()
                        Case "{Standby}"
                            GoToStandByMode()
                        Case "resume"
                            GoToResumeMode()
                        Case "{Resume}"
                            GoToResumeMode()
                        Case "{New Tip}"
                            TipOfTheDay.DoNextTip()
                        Case "{Phrase Box Focus}"
                            txtPhrase.Focus()
                        Case "{Action Box Focus}"
                            EventTextField.Focus()
                        Case "{Say Box Focus}"
                            txtSayThis.Focus()
                        Case "{Skin Box Focus}"
                            ' The skin list is moved to its first entry before it takes focus.
                            lstSkins.SelectedIndex = 0
                            lstSkins.Focus()
                        Case "addnew"
                            Me.Activate()
                            TabControl1.SelectedTab = TabEditPage
                            frmMain.DefInstance.txtPhrase.Focus()
                            FullWindow = True
                            SetWindowHeight()
                            ' The new-command click handler is called directly with Nothing for
                            ' its sender and event arguments.
                            Call cmdNew_Click(Nothing, Nothing)
                        Case "{Add New}"
                            Me.Activate()
                            TabControl1.SelectedTab = TabEditPage
                            frmMain.DefInstance.txtPhrase.Focus()
                            FullWindow = True
                            SetWindowHeight()
                            Call cmdNew_Click(Nothing, Nothing)
                        Case "{Refresh Playlists}"
                            iTunesPlayListsToDialog()
                            AddTheseDialogItems()
                        Case "{Show Edit}"
                            Me.Activate()
                            TabControl1.SelectedTab = TabEditPage
                            ApplicationName = txtActiveApp.Text
                            CountOfTreeViewNodes = TreeView1.GetNodeCount(False)
                            If txtActiveApp.Text > "" Then
                                ' Finds the first top-level node whose trimmed text begins with
                                ' the cleaned active-application name. If none matches, the loop
                                ' leaves NodeIndex equal to the node count and the range test
                                ' skips the selection.
                                For NodeIndex = 0 To CountOfTreeViewNodes - 1
                                    If Mid(Trim(TreeView1.Nodes(NodeIndex).Text), 1, Len(Trim(CleanUpCRLF(ApplicationName)))).Equals(Trim(CleanUpCRLF(ApplicationName))) Then Exit For
                                Next NodeIndex
                                If NodeIndex >= 0 And NodeIndex < CountOfTreeViewNodes Then
                                    TreeView1.CollapseAll()
                                    TreeView1.SelectedNode = TreeView1.Nodes(NodeIndex)
                                    'Expand the current node.
                                    TreeView1.SelectedNode.Expand()
                                    TreeView1.SelectedNode.EnsureVisible()

                                End If
                            End If
                            FullWindow = True
                            SetWindowHeight()
                        Case "{Show Options}"
                            Me.Activate()
                            TabControl1.SelectedTab = TabOptionsPage
                            FullWindow = True
                            SetWindowHeight()
                        Case "{Show Skins}"
                            Me.Activate()
                            TabControl1.SelectedTab = TabSkinsPage
                            FullWindow = True
                            SetWindowHeight()
                        Case "{Show Import}"
                            Me.Activate()
                            TabControl1.SelectedTab = TabImportPage
                            FullWindow = True
                            SetWindowHeight()
                        Case "{Show e-Speaking}"
                            ShowIfFaded()
                        Case "{Show Say-Now}"
                            ShowIfFaded()
                        Case "{Show Menu}"
                            FullWindow = True
                            SetWindowHeight()
                        Case "{Hide Menu}"
                            FullWindow = False
                            SetWindowHeight()
                        Case "{Start Dictation}"
                            StartDictationMode()
                    End Select
                End If
        End Select
        ' In mode 2 with standby-say on, the standby text is spoken once every four commands. The
        ' counter goes 0 (speak), 1, 2, 3, 4 and resets to 0, and the next command speaks again.
        If ListeningMode = 2 And chkStandbySay.Checked Then
            If StandBySayLoop = 0 Then
                Voice.Speak(txtStandbySay.Text, SpeechVoiceSpeakFlags.SVSFlagsAsync)
                StandBySayLoop = StandBySayLoop + 1
            Else
                StandBySayLoop = StandBySayLoop + 1
                If StandBySayLoop >= 4 Then
                    StandBySayLoop = 0
                End If
            End If
        End If
        ' Modes 2 and up stop after the system commands, so key, mouse, launch, document and
        ' playlist commands only run in modes 0 and 1.
        If ListeningMode >= 2 Then
            Exit Sub
        End If
        If FullWindow = False Then
            txtHeard.Text = CommandRuleName
        Else
            txtHeard.Text = CommandRuleName
        End If
        ' A type letter not listed here does nothing, but its Say text is still spoken below.
        Select Case CommandType
            Case "A"
                ' Phonetic-alphabet keys use the Windows Forms SendKeys.Send, not MySendKeys, and
                ' are only sent when that option is on.
                If chkPhoneticAlphabet.Checked = True Then
                    CurrentCommand = CommandVCD.GetKeys
                    SendKeys.Send(CurrentCommand)
                End If
            Case "M"
' Also the target of the GoTo from "K" keys that start with "{Mouse". The On Error handler set in
' that case then stays in force.
MOUSEEVENT:
                CurrentCommand = CommandVCD.GetKeys
                If chkMouseMovement.Checked = True Then
                    If CurrentCommand = "{MouseFaster}" Then
                        ' The delay moves in steps of 2 and is held between 1 and 20. For example,
                        ' 3 becomes 1 after "faster", and 19 becomes 20 after "slower".
                        MouseMovementDelay = MouseMovementDelay - 2
                        If MouseMovementDelay < 1 Then
                            MouseMovementDelay = 1
                        End If
                        txtHeard.Text = "Speed: " & Str(MouseMovementDelay)
                    End If
                    If CurrentCommand = "{MouseSlower}" Then
                        MouseMovementDelay = MouseMovementDelay + 2
                        If MouseMovementDelay > 20 Then
                            MouseMovementDelay = 20
                        End If
                        txtHeard.Text = "Speed: " & Str(MouseMovementDelay)
                    End If
                    ' Stop resets the mouse delay and also cancels any window scrolling started by
                    ' the scroll commands.
                    If CurrentCommand = "{MouseStop}" Then
                        MouseMovementDelay = DefaultMouseMovementDelay
                        ScrollWindow = 0
                        ScrollRate = ScrollRateDefault
                        StopMovingMouse = True
                    End If
                    ' Directions are numbered 1 up, 2 right, 3 down and 4 left. They are only
                    ' recorded in MouseDirection and StopMovingMouse here.
                    If CurrentCommand = "{MouseMoveUp}" Then
                        MouseDirection = 1
                        StopMovingMouse = False
                    End If
                    If CurrentCommand = "{MouseMoveRight}" Then
                        MouseDirection = 2
                        StopMovingMouse = False
                    End If
                    If CurrentCommand = "{MouseMoveDown}" Then
                        MouseDirection = 3
                        StopMovingMouse = False
                    End If
                    If CurrentCommand = "{MouseMoveLeft}" Then
                        MouseDirection = 4
                        StopMovingMouse = False
                    End If
                End If
                If chkMouseButtons.Checked = True Then
                    ' Every mouse key string goes to ProcessMouseButton when button handling is
                    ' on, including the speed, stop and direction strings handled above.
                    ProcessMouseButton(CurrentCommand)
                End If

            Case "K"
                ' This handler stays active for the rest of the procedure once a "K" command
                ' reaches it. Later runtime errors then jump to KeyMacroError. Commands of other types never
                ' set it.
                On Error GoTo KeyMacroError
                CurrentCommand = CommandVCD.GetKeys
                ' Keys must begin with "{Mouse" (InStr = 1) to count as a mouse action. The string
                ' is not translated for those.
                If InStr(CurrentCommand, "{Mouse") = 1 Then GoTo MOUSEEVENT
                ' Literal special characters are put in braces or given names first. The modifier
                ' placeholders below then add their own "%(", "^(", "+(", "@(" and ")" without
                ' having them escaped.
                CurrentCommand = Replace(CurrentCommand, "(", "{(}")
                CurrentCommand = Replace(CurrentCommand, ")", "{)}")
                CurrentCommand = Replace(CurrentCommand, "@", "{At}")
                CurrentCommand = Replace(CurrentCommand, "+", "{Plus}")
                CurrentCommand = Replace(CurrentCommand, "%", "{Percent}")
                CurrentCommand = Replace(CurrentCommand, "^", "{Caret}")
                CurrentCommand = Replace(CurrentCommand, "~", "{Tilde}")
                CurrentCommand = Replace(CurrentCommand, "{{}", "{ShiftDown}{Leftbrace}{ShiftUp}")
                CurrentCommand = Replace(CurrentCommand, "{{}", "{Leftbrace}")
                CurrentCommand = Replace(CurrentCommand, "{Spacebar}", " ")
                ' Press/release pairs become grouped modifiers. For example, "{CtrlDown}s{CtrlUp}"
                ' becomes "^(s)", and "a+b" was already turned into "a{Plus}b".
                CurrentCommand = Replace(CurrentCommand, "{AltDown}", "%(")
                CurrentCommand = Replace(CurrentCommand, "{AltUp}", ")")
                CurrentCommand = Replace(CurrentCommand, "{CtrlDown}", "^(")
                CurrentCommand = Replace(CurrentCommand, "{CtrlUp}", ")")
                CurrentCommand = Replace(CurrentCommand, "{ShiftDown}", "+(")
                CurrentCommand = Replace(CurrentCommand, "{ShiftUp}", ")")
                CurrentCommand = Replace(CurrentCommand, "{LWinDown}", "@(")
                CurrentCommand = Replace(CurrentCommand, "{LWinUp}", ")")
                ' "{GT}" and "{LT}" are replaced last, so the "<" and ">" they produce pass
                ' through unescaped.
                CurrentCommand = Replace(CurrentCommand, "{GT}", ">")
                CurrentCommand = Replace(CurrentCommand, "{LT}", "<")
                ' With GetDirectX set, the translated string goes straight to MySendKeys and none
                ' of the named actions below are tried.
                If CommandVCD.GetDirectX = True Then
                    'Send the keystrokes using KeyAction's method
                    MySendKeys.Send(CurrentCommand)
                Else
                    ' The key string is lowercased for matching, so every case label is lowercase.
                    ' The "{switch to ...}" label is built from the string itself.
                    Select Case LCase(CurrentCommand)
                        ' "{nothing}" and "{null}" match and do nothing, which keeps them out of
                        ' Case Else and so from being typed.
                        Case Is = "{nothing}" 'Command disabled
                        Case Is = "{null}" 'Command disabled

                        Case Is = "{maximize}"
                            ' The message goes to the handle already held in
                            ' ForegroundWindowHandleP, which these cases do not refresh.
                            Win32API.SendMessage(ForegroundWindowHandleP.ToInt64, &H112, &HF030&, 0)
                        Case Is = "{minimize}"
                            Win32API.SendMessage(ForegroundWindowHandleP.ToInt64, &H112, &HF020&, 0)
                        Case Is = "{nextwindow}"
                            'Switches to the next window
                            ForegroundWindowHandleP = Win32API.GetForegroundWindow()
                            ' The foreground handle was just refreshed. It is stored in
                            ' ForegroundWindowHandleP, so later maximize, minimize, close and
                            ' page-scroll commands target this window.
                            Dim mProcess As New Process
                            Dim mProcesses() As Process
                            Dim FoundCurrentWindow As Boolean

                            mProcesses = Process.GetProcesses
                            'Loop through the process collection.
                            FoundCurrentWindow = False
                            ' "Next" means the next process with a main window after the foreground
                            ' window's owner in Process.GetProcesses order, not Z-order. If none
                            ' follows it, nothing switches.
                            For Each mProcess In mProcesses
                                ' The next process with a non-zero main window after the current
                                ' one is shown, activated and raised. If the current window is the
                                ' last one with a window, the loop ends without switching.
                                If FoundCurrentWindow And Not mProcess.MainWindowHandle.Equals(IntPtr.Zero) Then
                                    Win32API.ShowWindow(mProcess.MainWindowHandle, ShowWindows.SW_SHOWNORMAL)
                                    Win32API.SetForegroundWindow(mProcess.MainWindowHandle)
                                    Win32API.BringWindowToTop(mProcess.MainWindowHandle)
                                    Exit For
                                End If
                                'If current window found - the win the next window will be seen as found
                                If ForegroundWindowHandleP.Equals(mProcess.MainWindowHandle) Then
                                    FoundCurrentWindow = True
                                End If
                            Next
                        Case Is = "{prevwindow}"
                            'Switches to the previous window

                            ForegroundWindowHandleP = Win32API.GetForegroundWindow()
                            Dim mProcess As New Process
                            Dim PreviousWindowHandle As IntPtr
                            Dim mProcesses() As Process
                            Dim WindowCountForPrev As Integer
                            PreviousWindowHandle = Nothing
                            mProcesses = Process.GetProcesses
                            WindowCountForPrev = 0
                            ' Remembers the main window handle of the previous process with a
                            ' window in the list. If none comes before the foreground window's
                            ' process, WindowCountForPrev is 0 and nothing switches.
                            For Each mProcess In mProcesses
                                ' When the foreground process is reached, PreviousWindowHandle
                                ' holds the last non-zero main window seen before it. That window
                                ' is shown and raised.
                                If ForegroundWindowHandleP.Equals(mProcess.MainWindowHandle) Then
                                    If WindowCountForPrev > 0 Then
                                        Win32API.ShowWindow(PreviousWindowHandle, ShowWindows.SW_SHOWNORMAL)
                                        Win32API.SetForegroundWindow(PreviousWindowHandle)
                                        Win32API.BringWindowToTop(PreviousWindowHandle)
                                        Exit For
                                    End If
                                End If
                                If Not mProcess.MainWindowHandle.Equals(IntPtr.Zero) Then
                                    WindowCountForPrev = WindowCountForPrev + 1
                                    PreviousWindowHandle = mProcess.MainWindowHandle
                                End If
                            Next
                        Case Is = "{closewindow}"
                            'closes the current window
                            Dim mProcess As New Process
                            Dim mProcesses() As Process

                            mProcesses = Process.GetProcesses
                            For Each mProcess In mProcesses
                                ' Each process whose main window equals the stored foreground
                                ' handle is sent a close message, posted without waiting.
                                If ForegroundWindowHandleP.Equals(mProcess.MainWindowHandle) Then
                                    PostMessage(mProcess.MainWindowHandle, WM_CLOSE, 0, 0)
                                End If
                            Next

                        Case Is = "{standby}"
                            'Force into standby mode
                            GoToStandByMode()

                        Case Is = "{resume}"
                            GoToResumeMode()
                        ' The matched literal must be "{switch to $program}" after lowercasing.
                        ' The window name comes from the spoken words, not from the key string.
                        Case Is = "{switch to $program}"
                            Dim mProcess As New Process
                            Dim mProcesses() As Process
                            Dim WindowTitleSearchString As String = ""
                            mProcesses = Process.GetProcesses
                            ' 9/9/2012 - if we are in switch to xxx mode,
                            Dim RuleNameWords() As String

                            ' The "$" word's position in the rule name picks the word from the
                            ' recognized text. For example, rule "switch to $program" and heard
                            ' "switch to notepad" give index 2, which is "notepad".
                            RuleNameWords = Split(CommandRuleName, " ")
                            'These values are defined in the dialog box.  Switch to edit
                            'will be defined as a switchto$ command.  
                            'this macro will allow you to switch to any open window 
                            Dim AllTheWords() As String
                            Dim SayingEntire, PossibleName As String
                            Dim WordIndex As Integer
                            ' The engine may return fewer than the three alternates asked for.
                            If Result.Alternates(3, 0, -1).Count > 2 Then SayingEntire = Result.Alternates(3, 0, -1).Item(2).PhraseInfo.GetText
                            AllTheWords = Split(Result.PhraseInfo.GetText, " ")
                            For WordIndex = 0 To RuleNameWords.Length - 1
                                If Mid(RuleNameWords(WordIndex), 1, 1) = "$" Then
                                    ' Only the first "$" word is used. A heard phrase with fewer
                                    ' words than that index raises an error, and the active
                                    ' handler sends it to KeyMacroError.
                                    PossibleName = AllTheWords(WordIndex)
                                    Exit For
                                End If
                            Next
                            For Each mProcess In mProcesses
                                'Set window info if the handle is different from this window.
                                If InStr(LCase(mProcess.MainWindowTitle), LCase(PossibleName)) > 0 Then
                                    Win32API.ShowWindow(mProcess.MainWindowHandle, ShowWindows.SW_SHOWNORMAL)
                                    Win32API.SetForegroundWindow(mProcess.MainWindowHandle)
                                    Win32API.BringWindowToTop(mProcess.MainWindowHandle)
                                    Exit For
                                End If

                            Next
                        ' This label equals the lowercased key string exactly when that string
                        ' starts with "{switch to ". For example, "{Switch To Notepad}" becomes
                        ' "{switch to notepad}", which is "{switch to " plus Mid(...,12).
                        Case Is = "{switch to " & Mid(LCase(CurrentCommand), 12)
                            Dim mProcess As New Process
                            Dim mProcesses() As Process
                            mProcesses = Process.GetProcesses
                            Dim FoundTheWindowIWantedToSwitchTo As Boolean = False
                            Dim CommandWords() As String
                            Dim KeepThisWindowTitle As String
                            CommandWords = Split(LCase(CurrentCommand), " ")
                            ' Only the third space-separated word is used, with its "}" removed.
                            ' So "{switch to notepad}" searches for "notepad", and "{switch to my
                            ' app}" searches for "my".
                            KeepThisWindowTitle = Replace(CommandWords(2), "}", "")
                            For Each mProcess In mProcesses
                                If InStr(LCase(mProcess.MainWindowTitle), LCase(KeepThisWindowTitle)) > 0 Then
                                    Win32API.ForceForegroundWindow(mProcess.MainWindowHandle)
                                    FoundTheWindowIWantedToSwitchTo = True
                                    Exit For
                                End If
                            Next
                            If FoundTheWindowIWantedToSwitchTo = False Then
                                ' When no window matches, a purged apology replaces the command's
                                ' Say text.
                                SayNothing = True
                                Voice.Speak("Sorry.  Unable to find window called " & KeepThisWindowTitle & ".", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                            End If
                        Case Is = "{scroll down}"
                            ' Scroll direction codes: -1 down, 1 up, -2 left, 2 right, and 0 (set
                            ' by "{MouseStop}") for none. Each start also resets ScrollRate to its
                            ' default.
                            ScrollWindow = -1
                            ScrollRate = ScrollRateDefault
                        Case Is = "{scroll up}"
                            ScrollWindow = 1
                            ScrollRate = ScrollRateDefault
                        Case Is = "{scroll left}"
                            ScrollWindow = -2
                            ScrollRate = ScrollRateDefault
                        Case Is = "{scroll right}"
                            ScrollWindow = 2
                            ScrollRate = ScrollRateDefault
                        Case Is = "{scroll page down}"
                            ' Page scrolling sends one vertical scroll message to the stored
                            ' foreground handle, once per command.
                            Win32API.SendMessage(ForegroundWindowHandleP.ToInt64, WM_VSCROLL, SB_PAGEDOWN, 0)
                        Case Is = "{scroll page up}"
                            Win32API.SendMessage(ForegroundWindowHandleP.ToInt64, WM_VSCROLL, SB_PAGEUP, 0)
                        Case Is = "{start dictation}"
                            StartDictationMode()
                        Case Is = "{stop reading}"
                            ' Speaking a single space with the purge flag stops whatever is being
                            ' read without starting new speech.
                            Voice.Speak(" ", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                        Case Is = "{read all text}"

                            ' The text is selected and copied first. Whatever text the clipboard
                            ' then holds is read aloud asynchronously.
                            MySendKeys.Send("^({a,1,50,100})")
                            MySendKeys.Send("^({c,1,10,100})")
                            Dim iData As IDataObject
                            iData = Clipboard.GetDataObject()
                            With iData
                                If .GetDataPresent(DataFormats.Text) Then
                                    ' Nothing is spoken when the clipboard holds no text, such as
                                    ' after copying an image.
                                    Voice.Speak(.GetData(DataFormats.Text), SpeechVoiceSpeakFlags.SVSFlagsAsync)
                                End If
                            End With
                        Case Is = "{read selected text}"
                            MySendKeys.Send("^({c,1,10,100})")
                            Dim iData As IDataObject
                            iData = Clipboard.GetDataObject()
                            With iData
                                If .GetDataPresent(DataFormats.Text) Then
                                    Voice.Speak(.GetData(DataFormats.Text), SpeechVoiceSpeakFlags.SVSFlagsAsync)
                                End If
                            End With


                        Case Is = "{pause reading}"
                            ' Pause, resume, rate and skip all act on the same voice object used
                            ' for every spoken response.
                            Voice.Pause()
                        Case Is = "{resume reading}"
                            Voice.Resume()
                        Case Is = "{read faster}"
                            ' SAPI voice rates run from -10 to 10, so one step is clamped at each
                            ' end.
                            Voice.Rate = Math.Min(Voice.Rate + 1, 10)
                        Case Is = "{read slower}"
                            Voice.Rate = Math.Max(Voice.Rate - 1, -10)
                        Case Is = "{skip ahead}"
                            ' Skips five sentences forward or back in the speech being read.
                            Voice.Skip("Sentence", 5)
                        Case Is = "{skip back}"
                            Voice.Skip("Sentence", -5)
                        Case Is = "{add word}"
                            ' These calls pass an empty string as the extra dialog data argument,
                            ' unlike the training call in the tutorial.
                            Me.RC.Recognizer.DisplayUI(Me.Handle.ToInt32, "Add Words", "AddRemoveWord", "")
                        Case Is = "{train voice}"
                            Me.RC.Recognizer.DisplayUI(Me.Handle.ToInt32, "User Training", "UserTraining", "")
                        Case Is = "{add new}"
                            Me.Activate()
                            TabControl1.SelectedTab = TabEditPage
                            frmMain.DefInstance.txtPhrase.Focus()
                            FullWindow = True
                            SetWindowHeight()
                            Call cmdNew_Click(Nothing, Nothing)
                        Case Is = "{add mouse click}"
                            Dim rctHolder As New RECT
                            Dim PosMousePoint As Point
                            Dim ClickLocation As New Point
                            ' Click offsets are measured from the foreground window's top-left
                            ' corner. With the window at left 100, top 50 and the cursor at (340,
                            ' 260), ClickLocation becomes X 240, Y 210.
                            GetWindowRect(ForegroundWindowHandleP.ToInt64, rctHolder)
                            PosMousePoint = Cursor.Position
                            ClickLocation.Y = PosMousePoint.Y - rctHolder.top
                            PosMousePoint = Cursor.Position
                            ClickLocation.X = PosMousePoint.X - rctHolder.left

                            Me.Activate()
                            TabControl1.SelectedTab = TabEditPage
                            frmMain.DefInstance.txtPhrase.Focus()
                            FullWindow = True
                            SetWindowHeight()
                            Call cmdNew_Click(Nothing, Nothing)
                            frmMain.DefInstance.optCTypeK.Checked = True
                            frmMain.DefInstance.optScopeSpecific.Checked = True
                            ' The new command is stored with Y before X. The example above gives
                            ' "{MouseLeftClick,210,240}", with the type set to keys and the scope
                            ' set to specific.
                            frmMain.DefInstance.EventTextField.Text = "{MouseLeftClick," & ClickLocation.Y.ToString & "," & ClickLocation.X.ToString & "}"

                        Case Else 'commands not blocked
                            ' "{Force}" is accepted and does nothing. Every other unmatched string
                            ' is typed through MySendKeys.
                            If CurrentCommand = "{Force}" Then
                                'do nothing - this is a RIPEL action
                            Else
                                'I added this in case the values contain SAPI commands as well.
                                MySendKeys.Send(CurrentCommand)
                                ' Speech still playing is cut off after the keys are sent.
                                Voice.Speak(" ", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                            End If
                    End Select
                End If
            Case "C"
                'Run a program or open an URL
                ' take the keys and split it into rows.
                ProgramLines = Split(CommandVCD.GetKeys, "{Enter}")
                For Each commandprogram As String In ProgramLines
                    If InStr(commandprogram, Chr(34)) = 1 Then
                        ' The commandprogram begins with an ",
                        ' assume that everything between the two " " is the file, rest is commandline.
                        Dim justcommandprogram, commandline As String
                        commandline = ""

                        ' The path is the text between the first two quotes, and the arguments are
                        ' everything after the closing quote. For example, `"C:\a.exe" -f` gives
                        ' path `C:\a.exe` and arguments " -f".
                        justcommandprogram = Mid(commandprogram, 2, InStr(Mid(commandprogram, 2, Len(commandprogram)), Chr(34)) - 1)
                        If Len(justcommandprogram) + 2 < Len(commandprogram) Then
                            commandline = Mid(commandprogram, Len(justcommandprogram) + 3, Len(commandprogram))
                        End If
                        ' At this point we have two vars
                        'justcommandprogram = file
                        ' commandline = command line
                        If Len(commandline) > 0 Then
                            'if the {minimize} command is there, start invisible
                            If InStr(commandline, "{Minimize}") > 0 Then
                                ' The "{Minimize}" marker is taken out of the arguments and turned
                                ' into a minimized window style for the new process.
                                commandline = Replace(commandline, "{Minimize}", "")
                                Dim startInfo As New ProcessStartInfo(justcommandprogram, commandline)
                                startInfo.WindowStyle = ProcessWindowStyle.Minimized
                                Process.Start(startInfo)
                            Else
                                Process.Start(justcommandprogram, commandline)
                            End If
                        Else
                            'there is no command line
                            Process.Start(justcommandprogram)
                        End If
                    Else
                        ' Without quotes, a comma after the first character splits the line.
                        ' "notepad.exe,notes.txt" starts notepad.exe with "notes.txt". A comma in
                        ' first position sends the whole line to Process.Start.
                        If InStr(commandprogram, ",") > 1 Then
                            Dim justcommandprogram, commandline As String
                            justcommandprogram = Mid(commandprogram, 1, InStr(commandprogram, ",") - 1)
                            commandline = Mid(commandprogram, InStr(commandprogram, ",") + 1, Len(commandprogram))
                            If InStr(commandline, "{Minimize}") > 0 Then
                                commandline = Replace(commandline, "{Minimize}", "")
                                Dim startInfo As New ProcessStartInfo(justcommandprogram, commandline)
                                startInfo.WindowStyle = ProcessWindowStyle.Minimized
                                Process.Start(startInfo)
                            Else
                                Process.Start(justcommandprogram, commandline)
                            End If
                        Else
                            Process.Start(commandprogram)
                        End If
                    End If

                Next
            Case "L"
                'Tree profile in current window
                Voice.Speak(" ", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                ' Purges speech, then passes the foreground window's child-window count and the
                ' command's keys to DoWindowHandles, and purges again when it returns.
                DoWindowHandles(getAllChildWindows(Win32API.GetForegroundWindow()).Count, False, True, CommandVCD.GetKeys)
                Voice.Speak(" ", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
            Case "D"
                'Start the document in a maximized window.

                Dim startInfo As New ProcessStartInfo()
                ' The document path is wrapped in quotes and opened through the shell, maximized.
                ' This lets the file's associated program open it.
                startInfo.FileName = Chr(34) & CommandVCD.GetKeys & Chr(34)
                startInfo.WindowStyle = ProcessWindowStyle.Maximized
                startInfo.UseShellExecute = True

                Process.Start(startInfo)
                Voice.Speak(" ", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
            Case "I"
                'Start iTunes play list
                lstDialogItems.Items.Add("Play (Playlist)")
                ' These are untyped because the COM object created below is used through late
                ' binding.
                Dim MyiApp, MyiLibrarySource, MyiPlayLists, MyiiPlayList, MycountLists
                Dim ui As Integer
                MyiApp = CreateObject("iTunes.Application")
                ' Each run adds another "Play (Playlist)" item to the dialog list and clears
                ' DialogListTypes before searching.
                DialogListTypes.Clear()
                'Get a list of "Library Sources."
                'This is a collection that will always have one item -- the one and only 
                'library.
                MyiLibrarySource = MyiApp.LibrarySource
                'Get a list of all the playlists within the MyiLibrarySource. 
                MyiPlayLists = MyiLibrarySource.Playlists
                MycountLists = MyiPlayLists.Count
                'if a playlist is defined, then add it to the playlists in the dropdown.
                For ui = 1 To MycountLists
                    MyiiPlayList = MyiPlayLists.item(ui)
                    If CommandRuleName = CheckedPhrase(LCase("Play " & MyiiPlayList.Name)) Then
                        MyiiPlayList.PlayFirstTrack()
                        Exit For
                    End If

                Next
            Case Else
                'Do nothing
        End Select


        ' Say text runs only when the option is on, no path has set SayNothing, and the trimmed
        ' text is not empty.
        If chkSayThis.Checked = True AndAlso Not SayNothing AndAlso Len(Trim(CommandVCD.GetSay)) > 0 Then
            If chkAudioFeedback.Checked = True Then
                ComputerIsTalkingNow = True
                ' The synchronous Speak blocks while the purge mark is 2000 ticks ahead.
                ' Afterwards the mark is set to 50 ticks past the current timer, so the program's
                ' own speech heard just after it finishes is still dropped.
                PurgeRecognitionUntilTimer = FlashLogoTimer + 2000
                Voice.Speak(CommandVCD.GetSay)
                PurgeRecognitionUntilTimer = FlashLogoTimer + 50
                ComputerIsTalkingNow = False
            Else
                Voice.Speak(CommandVCD.GetSay, SpeechVoiceSpeakFlags.SVSFlagsAsync Or SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
                ComputerIsTalkingNow = False
            End If
        End If

        ' Only events that run to this point store their result. Every early exit leaves the
        ' previous RecoResult in place.
        RecoResult = Result
        Exit Sub
' Reached only after the "K" case has set the error handler. Any runtime error in the rest of the
' handler then ends here with this spoken message.
KeyMacroError:
        Voice.Speak("Unable to Execute macro: " & CommandName & ".  Incorrect syntax.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
        Exit Sub
    End Sub


End Class

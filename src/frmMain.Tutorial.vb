' Runs an interactive spoken tutorial as a step machine held in the form-level TutorialTopic and
' TutorialStep, with each call of TutorialTimerProcessor doing the work of one step. Topic 1
' teaches voice commands, topic 2 walks through filling in the command editor on TabEditPage, and
' topic 3 walks through the Import tab. A prompting step speaks, sets TutorialTargetWord and
' clears TutorialTargetWordSpoken; the step after it returns without advancing until that flag is
' True, and this method only ever reads or clears the flag. Steps that wait on the user's own
' mouse or keyboard work poll a control, count failed checks in TutorialLoopCounter, and after a
' fixed count repeat the prompt, fill in the answer themselves or drop back to topic 0. Each topic
' ends with a yes/no question whose answer is read from txtHeard.
Imports System.IO
Imports System.Threading
Imports SpeechLib
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Graphics
Imports KeyActionSendKeyNamespace

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be called repeatedly; a waiting step simply returns, and the next call tests it again.
    ''' Many steps block the calling thread with Thread.Sleep. The topics are separate If blocks,
    ''' not ElseIf, so when a final step raises TutorialTopic from 1 to 2, or from 2 to 3, the same
    ''' call drops into the next block and runs its step 1 at once.
    ''' </summary>
    Sub TutorialTimerProcessor()
        ' Reused for every cursor target in topics 2 and 3; it is rebuilt before each SetCursorAt
        ' call, so no value carries over between steps.
        Dim TutorialPoint As System.Drawing.Point
        Dim TutorialEnum As IDictionaryEnumerator
        Dim TutorialPhraseWord As String
        Dim TutorialAppScope As String
        Dim TutorialKey As String
        Dim LookupClass As CommandClass
        Dim TutorialClass As CommandClass
        Dim TutorialAttentionWord As String
        Dim TutorialStandbyWord As String
        Dim TutorialShowCommands As String

        ' Topic 1 covers the main window's controls, attention and standby words, the command
        ' list, and driving Notepad by voice.
        If TutorialTopic = 1 Then
            Select Case TutorialStep
                Case 1
                    ' The tutorial starts with the compact window: FullWindow is cleared before
                    ' SetWindowHeight so the height is recalculated for the small layout.
                    TutorialReturnNow = True
                    FullWindow = False
                    Call SetWindowHeight()
                    Voice.Speak("Welcome to the " & ApplicationName & " interactive tutorial.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(500)
                Case 2
                    ' These controls sit directly on the form, so their own Location is passed
                    ' with no parent offsets added.
                    Call SetCursorAt(btnMenu.Location, 10, 10, True)
                    Voice.Speak("The interface has a menu button.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(500)
                Case 3
                    Call SetCursorAt(optMicrophoneOn.Location, 10, 10, True)
                    Voice.Speak("Microphone On and Off buttons.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(500)
                Case 4
                    Call SetCursorAt(txtHeard.Location, 10, 10, True)
                    Voice.Speak("A status bar to let you know what was heard.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(500)
                Case 5
                    Call SetCursorAt(GuageAudioLevel.Location, 10, 10, True)
                    Voice.Speak("An audio level indicator to let you know if the microphone is working.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(500)
                Case 6
                    Call SetCursorAt(btnExit.Location, 10, 10, True)
                    Voice.Speak("And an Exit button.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(1000)
                Case 7
                    Voice.Speak("Let's start with a few basic commands.")
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(500)
                Case 8
                    ' The enumerator is taken up front but is only walked when the direct key
                    ' lookup below fails.
                    TutorialEnum = CommandList.GetEnumerator
                    ' Defaults tried first build the key Global\computer; if that key is missing
                    ' and CommandList has no entries at all, the loop body never runs and
                    ' "computer" is still the word taught.
                    TutorialPhraseWord = "computer"
                    TutorialAppScope = "Global"
                    '  Retrieve a command with the command phrase and the global settings
                    '   Key format:   AppScope + "\" & CommandPhrase
                    TutorialKey = TutorialAppScope & "\" & TutorialPhraseWord
                    If CommandList.Contains(TutorialKey) Then
                        TutorialClass = CommandList(TutorialKey)
                    Else
                        ' The scan stops at the first Global command whose cleaned phrase (with
                        ' "+" removed and trimmed) is not "resume" and whose action keys are
                        ' exactly "{Resume}". For example, a Global entry with phrase "hey
                        ' computer" and keys "{Resume}" ends the loop, and "hey computer" becomes
                        ' the word taught.
                        While TutorialEnum.MoveNext
                            '   If command wasn't found, then loop through the command list until phrase is located and retrieved
                            TutorialPhraseWord = Trim(Replace(TutorialEnum.Value.GetPhrase, "+", ""))
                            TutorialAppScope = TutorialEnum.Value.GetScope
                            '  Default key format:   AppScope + "\" & CommandPhrase
                            TutorialKey = TutorialAppScope & "\" & TutorialPhraseWord
                            '    Special case for Resume to handle overlapping commands, recognizing either Resume or Resume Speaking
                            If TutorialAppScope = "Global" And LCase(TutorialPhraseWord) <> "resume" And CommandList.Contains(TutorialKey) Then
                                LookupClass = CommandList(TutorialKey)
                                If LookupClass.GetKeys = "{Resume}" Then
                                    Exit While
                                End If
                            End If
                        End While
                    End If
                    ' The phrase is spoken as found, but the target is stored in lower case.
                    Voice.Speak("Say the word: " & TutorialPhraseWord)
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = LCase(TutorialPhraseWord)
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                Case 9
                    ' While the flag is False this step does nothing and TutorialStep stays at 9,
                    ' so each call re-tests it until the word has been flagged as heard.
                    If TutorialTargetWordSpoken = True Then
                        ' TutorialAttentionWord is only used in the sentence below, because locals
                        ' do not survive to the next call.
                        TutorialAttentionWord = TutorialTargetWord
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        Voice.Speak("Very good.  ")
                        Voice.Speak("You can say " & TutorialAttentionWord & " when you want to get my attention.")
                        TutorialStep = TutorialStep + 1
                    End If
                Case 10
                    Voice.Speak("Say the word: standby")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "standby"
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                Case 11
                    If TutorialTargetWordSpoken = True Then
                        TutorialStandbyWord = TutorialTargetWord
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        Voice.Speak("Very good.  ")
                        Voice.Speak("You can say " & TutorialStandbyWord & " when you want me to temporarily stop listening for commands.")
                        TutorialStep = TutorialStep + 1
                    End If
                Case 12
                    Voice.Speak("To see a list of other commands you may speak, say the phrase: show commands.  Say Show Commands.")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "show commands"
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                Case 13
                    If TutorialTargetWordSpoken = True Then
                        TutorialShowCommands = TutorialTargetWord
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        ' Once "show commands" is flagged, the form is brought forward,
                        ' TabEditPage is selected, and FullWindow plus SetWindowHeight enlarge the
                        ' window so the list can be seen.
                        Me.Activate()
                        TabControl1.SelectedTab = TabEditPage
                        FullWindow = True
                        Call SetWindowHeight()
                        Voice.Speak("Very good.  ")
                        Voice.Speak("You can say " & TutorialShowCommands & " when you want to see the list of available commands.")
                        Voice.Speak("You may have to scroll through the list to see all of the commands.")
                        TutorialStep = TutorialStep + 1
                    End If
                Case 14
                    Voice.Speak("To close this list, simply say the phrase: close menu")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "close menu"
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                Case 15
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        Me.Activate()
                        ' Reverses step 13: FullWindow is cleared and the height recalculated,
                        ' while TabEditPage stays the selected tab.
                        TabControl1.SelectedTab = TabEditPage
                        FullWindow = False
                        Call SetWindowHeight()
                        Voice.Speak("Ok.  ")
                        Voice.Speak("Other commands can be used to close the menu including: close commands, hide menu, close menu.")
                        TutorialStep = TutorialStep + 1
                    End If
                Case 16
                    Voice.Speak("Let's try to open Note Pad at this time.  Say the command: open note pad.")
                    TutorialStep = TutorialStep + 1
                    ' The target is the single word "notepad", not the two words "note pad" used
                    ' in the spoken prompt.
                    TutorialTargetWord = "open notepad"
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                Case 17
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        ' Notepad is started by the tutorial itself once the phrase has been
                        ' flagged.
                        Process.Start("notepad")
                        Voice.Speak("Good.  ")
                        TutorialStep = TutorialStep + 1
                    End If
                Case 18
                    Voice.Speak("To close Note Pad, say the command: close window.")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "close window"
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                    ' TutorialReturnNow stays False while the user says "close window" and is set
                    ' back to True in step 19 once that phrase is flagged.
                    TutorialReturnNow = False
                Case 19
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = True
                        ' Step 19 has nothing to say; it only clears the target and moves on to
                        ' the second Notepad exercise.
                        TutorialStep = TutorialStep + 1
                    End If
                Case 20
                    ' Reuses the "open notepad" target to reopen Notepad for the dialog-box
                    ' exercises that follow.
                    Voice.Speak("Let's access the open file dialog box in Note Pad.  Say the command: open note pad.")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "open notepad"
                    TutorialTargetWordSpoken = False
                    Thread.Sleep(500)
                Case 21
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = True
                        Process.Start("notepad")
                        Voice.Speak("Here it is.  ")
                        TutorialStep = TutorialStep + 1
                    End If
                Case 22
                    Voice.Speak("To open a file in Note Pad, say the command: file open.")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "file open"
                    TutorialTargetWordSpoken = False
                    TutorialReturnNow = False
                    Thread.Sleep(500)
                Case 23
                    If TutorialTargetWordSpoken = True Then
                        ' Steps 23 to 28 chain together. Once the flag is raised, each one speaks
                        ' the next prompt and sets the next target in the same call, so
                        ' TutorialTargetWord is replaced rather than emptied between them.
                        Voice.Speak("You can say the names of dialog buttons to perform that function, say the command: cancel.")
                        TutorialStep = TutorialStep + 1
                        TutorialTargetWord = "cancel"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = False
                        Thread.Sleep(500)
                    End If
                Case 24
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("To print a file in Note Pad, use the command file print.  Say File Print.")
                        TutorialStep = TutorialStep + 1
                        TutorialTargetWord = "file print"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = False
                        Thread.Sleep(500)
                    End If
                Case 25
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("Very good.  Now say: cancel.")
                        TutorialStep = TutorialStep + 1
                        TutorialTargetWord = "cancel"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = False
                        Thread.Sleep(500)
                    End If
                Case 26
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("You can maximize a window using your voice.  Say: maximize.")
                        TutorialStep = TutorialStep + 1
                        TutorialTargetWord = "maximize"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = False
                        Thread.Sleep(500)
                    End If
                Case 27
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("You can also close a program using the command: close application.  Say: close application.")
                        TutorialStep = TutorialStep + 1
                        TutorialTargetWord = "close application"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = False
                        Thread.Sleep(500)
                    End If
                Case 28
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("This part of the tutorial is concluded.  Yes or No.  Would you like to continue with the next lesson?")
                        TutorialStep = TutorialStep + 1
                        ' Both accepted answers are held in one string, separated by "|". The
                        ' actual answer is taken from txtHeard in the next step, not from this
                        ' target.
                        TutorialTargetWord = "yes|no"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = True
                        Thread.Sleep(500)
                    End If
                Case 29
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        ' Only heard text equal to "no", in any case, ends the tutorial: topic,
                        ' lesson and step are reset to 0, 0 and 1. Anything else, such as "Yes",
                        ' moves on to the next topic at step 1.
                        If LCase(txtHeard.Text) = "no" Then
                            TutorialTopic = 0
                            TutorialLesson = 0
                            TutorialStep = 1
                        Else
                            ' Topic 2's block comes next and tests TutorialTopic = 2, so its first
                            ' step runs in this same call.
                            TutorialTopic = TutorialTopic + 1
                            TutorialStep = 1
                        End If
                    End If
                    '
                    '       Lesson 2
                    '
            End Select
        End If
        ' Topic 2 teaches command creation on TabEditPage: the phrase, the command type, the
        ' scope, the action box, the spoken reply and the Add button.
        If TutorialTopic = 2 Then
            Select Case TutorialStep
                Case 1
                    TutorialReturnNow = True
                    FullWindow = False
                    Call SetWindowHeight()
                    Voice.Speak("To add a command, say the phrase: add new command.  Say: Add New Command.")
                    TutorialTargetWord = "add new command"
                    TutorialTargetWordSpoken = False
                    TutorialStep = TutorialStep + 1
                    ' TutorialReturnNow is set True at the top of this step and False at its end,
                    ' so only False remains once the step returns.
                    TutorialReturnNow = False
                    Thread.Sleep(500)
                Case 2
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("Several important fields are highlighted in yellow.")
                        ' Screen points are built by adding nested offsets: TabControl1 in the
                        ' form, TabEditPage in TabControl1, then the control in the page. For
                        ' example, 12,40 plus 4,22 plus 90,15 gives 106,77. Controls inside a
                        ' frame or group box add that container's offset as well.
                        TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + txtPhrase.Location.X
                        TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + txtPhrase.Location.Y
                        Call SetCursorAt(TutorialPoint, 10, 10, True)
                        Voice.Speak("These include the phrase.")
                        ' optCTypeK lies inside Frame3, so Frame3's offset is part of the sum.
                        TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + optCTypeK.Location.X + Frame3.Location.X
                        TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + optCTypeK.Location.Y + Frame3.Location.Y
                        Call SetCursorAt(TutorialPoint, 10, 10, True)
                        Voice.Speak("The type of command.")
                        TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + EventTextField.Location.X + Frame6.Location.X
                        TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + EventTextField.Location.Y + Frame6.Location.Y
                        Call SetCursorAt(TutorialPoint, 10, 10, True)
                        Voice.Speak("And the Action box.")

                        TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + txtPhrase.Location.X
                        TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + txtPhrase.Location.Y
                        Call SetCursorAt(TutorialPoint, 10, 10, True)
                        Voice.Speak("The phrase you wish to use for the voice command is entered in the Phrase box.")
                        Voice.Speak("For example, let's create a command to open Microsoft's Word Pad application.")
                        Voice.Speak("In the phrase box, type: open word pad.")
                        TutorialStep = TutorialStep + 1
                        ' The loop counter is reset here so that step 3 starts counting failed
                        ' checks from zero.
                        TutorialReturnNow = True
                        TutorialLoopCounter = 0
                        Thread.Sleep(1000)
                        ' The phrase is typed into the box and cleared half a second later as a
                        ' demonstration, which leaves the box empty for the user to type in step
                        ' 3.
                        txtPhrase.Text = "open wordpad"
                        Thread.Sleep(500)
                        txtPhrase.Text = ""
                    End If
                Case 3
                    ' Either spelling is accepted, in any case. Each miss adds one to the counter
                    ' and sleeps for a second. On the 10th miss the instruction is repeated once,
                    ' and from the 21st miss the text is filled in, which the next call then
                    ' accepts.
                    If LCase(txtPhrase.Text) = "open wordpad" Or LCase(txtPhrase.Text) = "open word pad" Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)
                        If TutorialLoopCounter = 10 Then
                            Voice.Speak("In the phrase box, type: open word pad.")
                        End If
                        If TutorialLoopCounter > 20 Then
                            txtPhrase.Text = "open wordpad"
                        End If
                    End If
                Case 4
                    ' Step 4 only speaks and points; it does not wait before handing over to the
                    ' check in step 5.
                    Voice.Speak("Very good.  Because we want to open a computer program with this command, the type should be set to Program")
                    TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + optCTypeS.Location.X + Frame3.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + optCTypeS.Location.Y + Frame3.Location.Y
                    Call SetCursorAt(TutorialPoint, 5, 10, True)
                    Voice.Speak("Select this option")
                    TutorialLoopCounter = 0
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(1000)
                Case 5
                    ' Once more than 10 checks have failed, the option is ticked in code, and the
                    ' next call sees it ticked and advances.
                    If optCTypeS.Checked = True Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)
                        If TutorialLoopCounter > 10 Then
                            optCTypeS.Checked = True
                        End If
                    End If
                Case 6
                    ' The cursor points first at the Global option and then at the Specific
                    ' option, both inside GroupBox7, without changing which one is selected.
                    TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + optScopeGlobal.Location.X + GroupBox7.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + optScopeGlobal.Location.Y + GroupBox7.Location.Y
                    Call SetCursorAt(TutorialPoint, 5, 10, True)
                    Voice.Speak("Ok.  The default scope is global.")
                    Voice.Speak("We will leave the Scope set to Global.")

                    TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + optScopeSpecific.Location.X + GroupBox7.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + optScopeSpecific.Location.Y + GroupBox7.Location.Y
                    Call SetCursorAt(TutorialPoint, 5, 10, True)
                    Voice.Speak("If you were creating a command to work only in a specific program, then you could select that program in the Scope option.")

                    TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + EventTextField.Location.X + Frame6.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + EventTextField.Location.Y + Frame6.Location.Y
                    Call SetCursorAt(TutorialPoint, 10, 10, True)
                    ' The cursor is placed over the Action box and a left click is sent there
                    ' through ProcessMouseButton before the user is told to type.
                    Call ProcessMouseButton("{MouseLeftClick}")
                    Voice.Speak("Let's specify the action for this command.")
                    Voice.Speak("Since we want to open the Word Pad application with this command, we will enter the program's name in the action box.")
                    Voice.Speak("Type word pad in the action box.")
                    TutorialStep = TutorialStep + 1
                Case 7
                    ' Only "wordpad" with no space, in any case, passes this check, even though
                    ' the prompt says "word pad". After the 11th miss the field is set to
                    ' "wordpad".
                    If LCase(EventTextField.Text) = "wordpad" Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)
                        If TutorialLoopCounter > 10 Then
                            EventTextField.Text = "wordpad"
                        End If
                    End If
                Case 8
                    ' Steps 8 to 10 do not wait for the user; each call speaks and advances by one
                    ' step.
                    Voice.Speak("With some programs, it may be necessary to enter the full path including the directory and/or drive.")
                    Voice.Speak("If you are not sure what the full path is to your program, you can right click on the program's icon on your desktop for additional information.")
                    TutorialStep = TutorialStep + 1
                Case 9
                    TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + txtSayThis.Location.X + Frame6.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + txtSayThis.Location.Y + Frame6.Location.Y
                    Call SetCursorAt(TutorialPoint, 10, 10, True)
                    ' The same click is sent to txtSayThis. The step moves on without checking
                    ' whether anything was typed there.
                    Call ProcessMouseButton("{MouseLeftClick}")
                    Voice.Speak("For a more interactive experience, just enter a phrase for me to say when I have opened the program.")
                    TutorialStep = TutorialStep + 1
                Case 10
                    TutorialPoint.X = TabControl1.Location.X + TabEditPage.Location.X + cmdAdd.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabEditPage.Location.Y + cmdAdd.Location.Y
                    Call SetCursorAt(TutorialPoint, 10, 10, True)
                    Voice.Speak("Then press the Add button to add the command.")
                    TutorialStep = TutorialStep + 1
                Case 11
                    ' No new target has been set since step 1; this step only proceeds once
                    ' TutorialTargetWordSpoken is True.
                    If TutorialTargetWordSpoken = True Then
                        Voice.Speak("This part of the tutorial is concluded.  Yes or No.  Would you like to continue with the next lesson?")
                        TutorialStep = TutorialStep + 1
                        TutorialTargetWord = "yes|no"
                        TutorialTargetWordSpoken = False
                        TutorialReturnNow = True
                        Thread.Sleep(500)
                    End If

                Case 12
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        If LCase(txtHeard.Text) = "no" Then
                            TutorialTopic = 0
                            TutorialLesson = 0
                            TutorialStep = 1
                        Else
                            ' Topic 3's block follows, so its step 1 runs in the same call as this
                            ' answer.
                            TutorialTopic = TutorialTopic + 1
                            TutorialStep = 1
                        End If
                    End If
            End Select
            '==============================================================================
            '       Lesson 3
            '==============================================================================
        End If
        ' Topic 3 guides the user through fetching the list of importable programs and importing
        ' their commands on TabImportPage.
        If TutorialTopic = 3 Then

            Select Case TutorialStep
                Case 1
                    TutorialReturnNow = True
                    FullWindow = False
                    Call SetWindowHeight()
                    Voice.Speak("You can Import New Commands for many popular windows programs and games.")
                    Voice.Speak("Adding commands in this way will save you time and effort in having to create them on your own.")
                    Voice.Speak("This part of the tutorial will require a connection to the Internet.  If you need to establish a connection to the Internet, please do so before continuing with the tutorial.  If you need to stop the tutorial, you may close this program.")
                    Voice.Speak("To see how you can Import commands, click on the Menu button at this time.")
                    ' The cursor is placed at btnMenu four times, with the arguments shrinking
                    ' from 13 to 10 and 100 ms between calls. The point is reassigned each time
                    ' but always equals btnMenu.Location.
                    TutorialPoint.X = btnMenu.Location.X
                    TutorialPoint.Y = btnMenu.Location.Y

                    Call SetCursorAt(TutorialPoint, 13, 13, True)
                    Thread.Sleep(100)
                    TutorialPoint.X = btnMenu.Location.X
                    TutorialPoint.Y = btnMenu.Location.Y

                    Call SetCursorAt(TutorialPoint, 12, 12, True)
                    Thread.Sleep(100)
                    TutorialPoint.X = btnMenu.Location.X
                    TutorialPoint.Y = btnMenu.Location.Y
                    Call SetCursorAt(TutorialPoint, 11, 11, True)
                    Thread.Sleep(100)
                    TutorialPoint.X = btnMenu.Location.X
                    TutorialPoint.Y = btnMenu.Location.Y

                    Call SetCursorAt(TutorialPoint, 10, 10, True)
                    Thread.Sleep(500)
                    TutorialStep = TutorialStep + 1
                    TutorialReturnNow = False

                Case 2
                    ' This step waits for FullWindow to become True. The prompt is repeated on the
                    ' 5th and 10th misses, and from the 21st miss the method expands the window
                    ' itself.
                    If FullWindow = True Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)

                        If TutorialLoopCounter = 5 Or TutorialLoopCounter = 10 Then
                            Voice.Speak("Click on the Menu button at this time.")
                        End If
                        If TutorialLoopCounter > 20 Then
                            FullWindow = True
                            Call SetWindowHeight()
                        End If
                    End If
                Case 3
                    Voice.Speak("Very good.  Now select the Import Tab.")
                    TutorialPoint.X = TabControl1.Location.X + TabImportPage.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabImportPage.Location.Y
                    Call SetCursorAt(TutorialPoint, 5, 10, True)
                    TutorialLoopCounter = 0
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(1000)
                    ' The form is activated after the cursor is moved to the Import tab.
                    Activate()
                Case 4
                    ' The tab is compared by reference. After more than 10 misses it is selected
                    ' in code, which passes on the next call.
                    If TabControl1.SelectedTab Is TabImportPage Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)
                        If TutorialLoopCounter > 10 Then
                            TabControl1.SelectedTab = TabImportPage
                        End If
                    End If

                Case 5
                    ' The list is emptied before the prompt so that step 6's Count > 0 test can
                    ' only pass for a list filled after this point.
                    lstImportApps.Items.Clear()
                    ' The button's own Text is spoken, so the prompt matches whatever label
                    ' cmdRetrieveList shows.
                    Voice.Speak("Ok.  Now select the " & cmdRetrieveList.Text & " button.")
                    TutorialPoint.X = TabControl1.Location.X + TabImportPage.Location.X + cmdRetrieveList.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabImportPage.Location.Y + cmdRetrieveList.Location.Y
                    Call SetCursorAt(TutorialPoint, 5, 10, True)
                    TutorialLoopCounter = 0
                    TutorialStep = TutorialStep + 1
                    Thread.Sleep(1000)
                    Activate()

                Case 6
                    ' While the list stays empty, RetrieveProgramsList is called directly on the
                    ' 11th miss. If the list is still empty on the 12th, the tutorial stops at
                    ' topic 0, step 1 and exits; TutorialLesson is not changed on this path.
                    If lstImportApps.Items.Count > 0 Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)
                        If TutorialLoopCounter > 11 Then
                            TutorialStep = 1
                            TutorialTopic = 0
                            Exit Sub
                        Else
                            If TutorialLoopCounter > 10 Then
                                Call RetrieveProgramsList()
                            End If
                        End If
                    End If

                Case 7
                    TutorialPoint.X = TabControl1.Location.X + TabImportPage.Location.X + lstImportApps.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabImportPage.Location.Y + lstImportApps.Location.Y
                    Call SetCursorAt(TutorialPoint, 5, 10, True)
                    Voice.Speak("Ok.  This is a list of programs for which you can import commands.")
                    TutorialStep = TutorialStep + 1

                Case 8
                    ' This step advances as soon as lstImported has any entry. It prompts on the
                    ' 1st, 5th and 10th misses, and after the 22nd miss it stops the tutorial the
                    ' same way step 6 does.
                    If lstImported.Items.Count > 0 Then
                        TutorialLoopCounter = 0
                        TutorialStep = TutorialStep + 1
                    Else
                        TutorialLoopCounter = TutorialLoopCounter + 1
                        Thread.Sleep(1000)
                        If TutorialLoopCounter > 21 Then
                            TutorialStep = 1
                            TutorialTopic = 0
                            Exit Sub
                        Else
                            If (TutorialLoopCounter = 1 Or TutorialLoopCounter = 5 Or TutorialLoopCounter = 10) Then
                                Voice.Speak("Select a program from this list.")
                            End If
                        End If
                    End If
                Case 9
                    TutorialPoint.X = TabControl1.Location.X + TabImportPage.Location.X + lstImported.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabImportPage.Location.Y + lstImported.Location.Y
                    Call SetCursorAt(TutorialPoint, 10, 10, True)
                    ' A two-second pause comes after pointing at lstImported and before the
                    ' explanation is spoken.
                    Thread.Sleep(2000)
                    Voice.Speak("The commands that can be imported for this program are listed here.")
                    TutorialStep = TutorialStep + 1

                Case 10
                    TutorialPoint.X = TabControl1.Location.X + TabImportPage.Location.X + cmdImportCommands.Location.X
                    TutorialPoint.Y = TabControl1.Location.Y + TabImportPage.Location.Y + cmdImportCommands.Location.Y
                    Call SetCursorAt(TutorialPoint, 10, 10, True)
                    Voice.Speak("Then press the Import button to add the commands.")
                    TutorialStep = TutorialStep + 1
                Case 11
                    ' Unlike topics 1 and 2, this closing question does not wait on the flag; it
                    ' is asked on the call after step 10.
                    Voice.Speak("This part of the tutorial is concluded.  Yes or No.  Would you like to continue with the next lesson?")
                    TutorialStep = TutorialStep + 1
                    TutorialTargetWord = "yes|no"
                    TutorialTargetWordSpoken = False
                    TutorialReturnNow = True
                    Thread.Sleep(500)
                Case 12
                    If TutorialTargetWordSpoken = True Then
                        TutorialTargetWord = ""
                        If LCase(txtHeard.Text) = "no" Then
                            TutorialTopic = 0
                            TutorialLesson = 0
                            TutorialStep = 1
                        Else
                            ' TutorialTopic becomes 4, which none of the three blocks handles, so
                            ' later calls do nothing until TutorialTopic is changed.
                            TutorialTopic = TutorialTopic + 1
                            TutorialStep = 1
                        End If
                    End If
                Case Else
            End Select
        End If

    End Sub


End Class

Imports Calsarex

''' <summary>Each kind of voice command runs its action through RC_Recognition.</summary>
<TestFixture>
Public Class VoiceCommandTests
    Inherits ProgramTests

    ''' <summary>The user leaves the attention word's box in Options, which makes its command.</summary>
    Private Sub LeaveAttentionWord()
        Main.TabControl1.SelectedTab = Main.TabOptionsPage
        ' Focus only moves to a visible control, so the Options page is selected first; moving
        ' focus from the attention box to the span box is what leaves it.
        Main.txtAttentionCommand.Focus()
        Main.numAttentionSpan.Focus()
    End Sub

    <Test>
    Public Sub StandbyIgnoresCommandsUntilTheAttentionWordResumes()
        AddCommand("take a break", "K", "{standby}")
        LeaveAttentionWord()
        SetDesktop("foreground iTunes")
        Hear("take a break")
        ' Standby is a third state in which neither microphone option is checked.
        Assert.IsFalse(Main.optMicrophoneOn.Checked Or Main.optMicrophoneOff.Checked)
        Hear("next song")
        ' No key lines at all means that the phrase heard in standby sent nothing.
        Assert.IsEmpty(Win32Lines().Where(Function(Line) Line.StartsWith("key")))
        ' The attention word both ends standby and turns the microphone back on.
        Hear("computer")
        Assert.IsTrue(Main.optMicrophoneOn.Checked)
        Hear("next song")
        CollectionAssert.Contains(Win32Lines(), "key 39 down")
    End Sub

    <Test>
    Public Sub KeyCommandSendsItsKeysWithTheModifierAround()
        SetDesktop("foreground iTunes")
        ' Pumping lets the timer read the new foreground window before the phrase is heard.
        Pump(50)
        Hear("next song")
        ' The modifier goes down before the key and comes up after it, so the log holds four lines
        ' in this order.
        CollectionAssert.AreEqual({"key 17 down", "key 39 down", "key 39 up", "key 17 up"}, Win32Lines().Where(Function(Line) Line.StartsWith("key")).ToArray())
        Assert.AreEqual("iTunes", Main.txtActiveApp.Text)
    End Sub

    <Test>
    Public Sub WindowCommandsSendMessagesToTheForegroundWindow()
        SetDesktop("foreground Untitled - Notepad")
        AddCommand("make it big", "K", "{maximize}")
        AddCommand("make it small", "K", "{minimize}")
        AddCommand("page down", "K", "{scroll page down}")
        AddCommand("scroll it", "K", "{scroll down}")
        Hear("make it big")
        Hear("make it small")
        Hear("page down")
        Cursor.Position = New Point(300, 300)
        Hear("scroll it")
        Pump(100)
        Cursor.Position = New Point(310, 310)
        ' Distinct folds repeats of the same message, so the check holds however many times the
        ' scroll was sent during the pump.
        Dim Sent = Win32Lines().Where(Function(Line) Line.StartsWith("send ""Untitled - Notepad""")).Distinct().ToArray()
        CollectionAssert.AreEqual({"send ""Untitled - Notepad"" 274 61488 0", "send ""Untitled - Notepad"" 274 61472 0", "send ""Untitled - Notepad"" 277 3 0", "send ""Untitled - Notepad"" 277 1 0"}, Sent)
        ' A window that is not open is reported, and the command keeps its response.
        AddCommand("go to the editor", "K", "{switch to editor}", SayThis:="Here is the editor")
        Hear("go to the editor")
        StringAssert.Contains("say: Sorry.  Unable to find window called editor.", Said.ToString())
        ' The command list is keyed by scope and phrase, and a failed switch leaves the command's
        ' own response unchanged.
        Assert.AreEqual("Here is the editor", Main.CommandList("Global\go to the editor").GetSay)
        ' A "$" word of a command file takes any spoken word as the title to look for.
        Main.CommandList.Add("Global\switch to $program", New CommandClass(90, "switch to $program", "K", "switch to $program", False, "", "{switch to $program}", False, 2, "A", "Global", "", False))
        ' Both methods are private, so they are called by reflection: the file is rewritten, then
        ' the grammar is reloaded from it so the recognizer knows the new "$" phrase.
        For Each Name As String In {"WriteCommandsToFile", "LoadDefaultCnCGrammar"}
            GetType(frmMain).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, Nothing)
        Next
        Hear("switch to notes")
        ' txtHeard shows the command's phrase with "$program" in it, not the word that was spoken.
        Assert.AreEqual("switch to $program", Main.txtHeard.Text)
        StringAssert.DoesNotContain("Unable to Execute macro", Said.ToString())
    End Sub

    <Test>
    Public Sub KeyActionsOpenTheRecognizersDialogsAndTheEditor()
        AddCommand("train me", "K", "{train voice}")
        AddCommand("new word", "K", "{add word}")
        AddCommand("remember this click", "K", "{add mouse click}")
        Hear("train me")
        Hear("new word")
        ' Carriage returns are removed so the two display lines match as adjacent lines on any
        ' line ending, in the order the commands were heard.
        StringAssert.Contains("display: UserTraining" & vbLf & "display: AddRemoveWord", Said.ToString().Replace(vbCr, ""))
        SetDesktop("foreground Untitled - Notepad")
        Cursor.Position = New Point(150, 130)
        Pump(50)
        Hear("remember this click")
        Assert.AreSame(Main.TabEditPage, Main.TabControl1.SelectedTab)
        ' The click is not stored as its screen position: the cursor at (150, 130) is recorded as
        ' 30, 50, that is, 120 and 80 less.
        Assert.AreEqual("{MouseLeftClick,30,50}", Main.EventTextField.Text)
    End Sub

    <Test>
    Public Sub ProgramCommandStartsTheProgramWithItsArguments()
        Dim Made As String = Path.Combine(Documents, "made by voice")
        ' A type "S" action is a program, a comma, then its arguments, here a quoted path that
        ' contains spaces.
        AddCommand("make a file", "S", "touch,""" & Made & """")
        Hear("make a file")
        ' The started process runs on its own, so the test waits for it to create the file.
        Pump(500)
        Assert.IsTrue(File.Exists(Made))
    End Sub

    <Test>
    Public Sub SystemCommandsShowAndHideTheCommands()
        Hear("show commands")
        Assert.AreSame(Main.TabEditPage, Main.TabControl1.SelectedTab)
        Dim FullHeight As Integer = Main.Height
        Hear("hide commands")
        ' Hiding the commands only shrinks the form; it has no fixed height to compare against.
        Assert.Less(Main.Height, FullHeight)
    End Sub

    <Test>
    Public Sub ApplicationCommandRunsOnlyWhenItsApplicationIsActive()
        SetDesktop("foreground Untitled - Notepad")
        Pump(50)
        ' With this option checked, a phrase out of scope is reported on screen and aloud, which
        ' the next checks read.
        Main.chkInvalidScope.Checked = True
        Hear("next song")
        ' The application name is taken from the window title, so "Untitled - Notepad" gives
        ' "Notepad".
        Assert.AreEqual("Notepad", Main.txtActiveApp.Text)
        Assert.AreEqual("Not a valid scope for next song", Main.txtHeard.Text)
        StringAssert.Contains("say: next song is not a global command nor has it been assigned for use with the active application called Notepad", Said.ToString())
        SetDesktop("foreground iTunes")
        Pump(50)
        Hear("next song")
        CollectionAssert.Contains(Win32Lines(), "key 39 down")
        ' The active application is in the "no commands in" list (Registry).
        SetDesktop("foreground Registry Editor")
        Pump(50)
        Hear("show commands")
        ' Even the built-in "show commands" is ignored while an application from that list is in
        ' front.
        Assert.AreNotSame(Main.TabEditPage, Main.TabControl1.SelectedTab)
    End Sub

    <Test>
    Public Sub ConfirmedCommandRunsOnlyAfterYesAndInactiveOneIsReported()
        AddCommand("save it", "K", "{CtrlDown}s{CtrlUp}", Status:="C")
        AddCommand("affirmative", "K", "Yes")
        AddCommand("negative", "K", "No")
        AddCommand("quiet", "K", "q", Status:="I")
        Hear("save it")
        StringAssert.Contains("say: Should I save it?", Said.ToString())
        Hear("negative")
        Hear("save it")
        Hear("affirmative")
        ' Only one save is logged: the first "save it" was answered "negative", and the answer
        ' commands themselves send no keys.
        CollectionAssert.AreEqual({"key 17 down", "key 83 down", "key 83 up", "key 17 up"}, Win32Lines().Where(Function(Line) Line.StartsWith("key")).ToArray())
        Hear("quiet")
        Assert.AreEqual("[quiet] is inactivated", Main.txtHeard.Text)
        ' A confirmed command keeps its own question for the next time.
        AddCommand("close it", "K", "w", Status:="C", SayThis:="Close the window?")
        Hear("close it")
        Hear("affirmative")
        Hear("close it")
        ' Splitting on the question gives one more part than it has occurrences, so three parts
        ' mean it was asked twice.
        Assert.AreEqual(2, Split(Said.ToString(), "say: Close the window?").Length - 1)
    End Sub

    <Test>
    Public Sub AttentionWordOpensASpanForCommands()
        SetDesktop("foreground iTunes")
        Main.optVoiceToTalk.Checked = True
        LeaveAttentionWord()
        Hear("next song")
        ' With voice to talk, a command without the attention word first only names the word the
        ' user must say.
        Assert.AreEqual("You must say: 'Computer'", Main.txtHeard.Text)
        Hear("computer")
        StringAssert.Contains("say: Yes", Said.ToString())
        Hear("next song")
        CollectionAssert.Contains(Win32Lines(), "key 39 down")
    End Sub

    <Test>
    Public Sub ScopeLookupTakesTheActiveApplicationThenGlobalThenAScopeInItsName()
        AddCommand("play it", "K", "a", Scope:="iTunes")
        AddCommand("play it", "K", "b")
        SetDesktop("foreground iTunes")
        Pump(50)
        Hear("play it")
        SetDesktop("foreground Untitled - Notepad")
        Pump(50)
        Hear("play it")
        SetDesktop("foreground My iTunes Library")
        Pump(50)
        Hear("next song")
        ' The first key pair is the iTunes command's key and the second is the global one's, since
        ' Notepad has no "play it" of its own; "My iTunes Library" contains iTunes, so the
        ' iTunes-only "next song" then runs.
        CollectionAssert.AreEqual({"key 65 down", "key 65 up", "key 66 down", "key 66 up", "key 17 down", "key 39 down", "key 39 up", "key 17 up"}, Win32Lines().Where(Function(Line) Line.StartsWith("key")).ToArray())
    End Sub

End Class

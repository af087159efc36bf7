Imports System.Drawing
Imports System.Linq
Imports System.Reflection
Imports Calsarex

''' <summary>
''' Mouse commands, the phonetic alphabet, dictation and reading text aloud,
''' each heard through RC_Recognition with the microphone on. This edition's default commands hold
''' no click, dictation or reading phrase, so those are user-made on the Edit tab (behind
''' activation).
''' </summary>
<TestFixture>
Public Class MouseAndDictationTests

    ' Xvfb runs no window manager, so the program's window gets the X input focus the way a
    ' window manager gives it on a click. SendKeys types into the window that holds it.
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal Name As IntPtr) As IntPtr
    Private Declare Function XSetInputFocus Lib "libX11.so.6" (ByVal Display As IntPtr, ByVal Window As IntPtr, ByVal RevertTo As Integer, ByVal Time As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal Display As IntPtr) As Integer

    <TearDown>
    Public Sub Close()
        StopProgram()
    End Sub

    ''' <summary>
    ''' Hands the program window the X input focus, then pumps so that the focus is settled before
    ''' anything is typed.
    ''' </summary>
    Private Function ShowProgram() As frmMain
        Dim Main As frmMain = StartProgram()
        Dim Display As IntPtr = XOpenDisplay(IntPtr.Zero)
        XSetInputFocus(Display, Main.Handle, 2, IntPtr.Zero)
        XCloseDisplay(Display)
        Pump(100)
        Return Main
    End Function

    ''' <summary>
    ''' Keeps the win32 log lines that begin with Kind, such as "key" or "mouse".
    ''' </summary>
    Private Function Lines(ByVal Kind As String) As String()
        Return Array.FindAll(Win32Lines(), Function(Line) Line.StartsWith(Kind))
    End Function

    <Test>
    Public Sub MouseCommandsClickJumpAndMoveAlongTheClock()
        Dim Main As frmMain = ShowProgram()
        ' These built-in sets supply "mouse one" and "mouse clock three".
        Main.chkMouseMovement.Checked = True
        Main.chkMouseJumpTo.Checked = True
        Main.chkMouseClock.Checked = True
        AddCommand("left click", "K", "{MouseLeftClick}")
        Main.optMicrophoneOn.Checked = True
        ' A known starting point for the jump and move checks.
        Cursor.Position = New Point(100, 200)

        Main.RC.Hear("left click")
        ' The press is logged at once, and the release only after the timer.
        CollectionAssert.AreEqual({"mouse 2 0 0"}, Lines("mouse"))
        ' Timer1 releases the button more than 75 ticks later.
        Dim Until As Date = Now.AddSeconds(10)
        While Lines("mouse").Length < 2 AndAlso Now < Until
            Pump(50)
        End While
        CollectionAssert.AreEqual({"mouse 2 0 0", "mouse 4 0 0"}, Lines("mouse"))

        Main.RC.Hear("mouse one")
        ' "mouse one" sets X to ten percent of the screen width and keeps Y. A width of 1024 gives
        ' CInt(102.4) = 102.
        Assert.AreEqual(New Point(CInt(Screen.PrimaryScreen.Bounds.Width * 10 / 100), 200), Cursor.Position)
        Dim JumpedTo As Integer = Cursor.Position.X
        Pump(100)
        Main.RC.Hear("mouse clock three")
        ' The clock move is driven by the timer, so it runs only while messages are pumped. Three
        ' o'clock moves right by more than 5 pixels with Y unchanged.
        Pump(500)
        Assert.Greater(Cursor.Position.X, JumpedTo + 5)
        Assert.AreEqual(200, Cursor.Position.Y)
    End Sub

    <Test>
    Public Sub PhoneticAlphabetTypesTheLetterIntoTheFocusedControl()
        Dim Main As frmMain = ShowProgram()
        Main.chkPhoneticAlphabet.Checked = True
        Main.optMicrophoneOn.Checked = True
        Main.TabControl1.SelectedTab = Main.TabEditPage
        ' Focus decides where the typed letter lands.
        Main.txtSayThis.Focus()

        Main.RC.Hear("alpha")
        ' Gives the sent keys time to reach the text box.
        Pump(200)
        Assert.AreEqual("a", Main.txtSayThis.Text)
    End Sub

    <Test>
    Public Sub DictationTypesTextRunsItsCommandsAndStops()
        Dim Main As frmMain = ShowProgram()
        ' The Options' dictation command box is hidden in this edition.
        AddCommand("start dictation", "K", "{Start Dictation}")
        Main.optMicrophoneOn.Checked = True

        Main.RC.Hear("start dictation")
        Assert.AreEqual("Dictation Mode", Main.txtHeard.Text)
        ' Clearing the log limits the comparison to the dictation that follows.
        File.WriteAllText(Win32Log, "")
        Main.RC.Hear("Hi")
        Main.RC.Hear("new line")
        Main.RC.Hear("select all")
        Main.RC.Hear("End of document")
        Main.RC.Hear("(a)")
        ' "Hi" gives Shift+H then I, "new line" gives Enter, "select all" gives Ctrl+A, "End of
        ' document" gives Ctrl+End, and "(a)" gives Shift+9, A, Shift+0.
        CollectionAssert.AreEqual({"key 16 down", "key 72 down", "key 72 up", "key 16 up", "key 73 down", "key 73 up",
                                   "key 13 down", "key 13 up",
                                   "key 17 down", "key 65 down", "key 65 up", "key 17 up",
                                   "key 17 down", "key 35 down", "key 35 up", "key 17 up",
                                   "key 16 down", "key 57 down", "key 57 up", "key 16 up", "key 65 down", "key 65 up",
                                   "key 16 down", "key 48 down", "key 48 up", "key 16 up"}, Lines("key"))

        Main.RC.Hear("show commands")
        ' Single throws unless exactly one dictation command window is open.
        Dim Shown As frmDictation = Application.OpenForms.OfType(Of frmDictation)().Single()
        Assert.IsTrue(Shown.TopMost)
        CollectionAssert.Contains(Shown.lstCommands.Items, "new line")
        Shown.Close()

        ' After dictation stops, "show commands" goes back to opening the Edit tab.
        Main.RC.Hear("stop dictation")
        StringAssert.Contains("say: Dictation Stopped", Said.ToString())
        Main.TabControl1.SelectedTab = Main.TabAboutPage
        Pump(100)
        Main.RC.Hear("show commands")
        Assert.AreSame(Main.TabEditPage, Main.TabControl1.SelectedTab)
    End Sub

    <Test>
    Public Sub ReadingSpeaksTheClipboardPausesSkipsAndChangesRate()
        Dim Main As frmMain = ShowProgram()
        ' User-made commands whose keystrokes are each the phrase in braces.
        For Each Phrase As String In {"read all text", "pause reading", "skip ahead", "resume reading", "read faster"}
            AddCommand(Phrase, "K", "{" & Phrase & "}")
        Next
        Main.optMicrophoneOn.Checked = True
        ' The clipboard supplies the text to be read.
        Clipboard.SetText("One. Two. Three. Four. Five. Six. Seven.")

        Main.RC.Hear("read all text")
        ' The whole clipboard is spoken as one line.
        StringAssert.Contains("say: One. Two. Three. Four. Five. Six. Seven." & vbLf, Said.ToString())
        For Each Phrase As String In {"pause reading", "read all text", "skip ahead", "resume reading", "read faster"}
            ' Pumping between commands lets each one see the state left by the one before.
            Pump(100)
            Main.RC.Hear(Phrase)
        Next
        ' After the pause and the skip, the last line spoken holds only the remaining sentences.
        StringAssert.EndsWith("say: Six. Seven." & vbLf, Said.ToString())
        ' Voice is a private property and is read by reflection; after "read faster" its Rate is
        ' 1.
        Dim Voice As SpeechLib.SpVoice = GetType(frmMain).GetProperty("Voice", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main)
        Assert.AreEqual(1, Voice.Rate)
    End Sub

End Class

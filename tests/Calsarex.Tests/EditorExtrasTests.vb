Imports System.ComponentModel
Imports System.Reflection
Imports System.Xml
Imports Calsarex

''' <summary>
''' Record navigation, print, activation, startup tips, the scope log, links and voice training,
''' and Exit.
''' </summary>
''' <remarks>
''' Mono 6.8 finds xdg-open for a document or URL but never starts it, so here Process.Start of
''' one throws Win32Exception (README, "Known limits"). The tests of the buttons and links that open
''' one assert that their click reaches Process.Start that way.
''' </remarks>
<TestFixture>
Public Class EditorExtrasTests
    Inherits ProgramTests

    ''' <summary>Raises a key event (OnKeyDown, OnKeyUp) of a control, as a key pressed there does.</summary>
    Private Sub KeyEvent(ByVal Target As Control, ByVal Name As String, ByVal ParamArray Pressed() As Keys)
        For Each Data As Keys In Pressed
            GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {New KeyEventArgs(Data)})
        Next
    End Sub

    ''' <summary>Clicks a link label; what its handler throws comes back unwrapped.</summary>
    Private Sub ClickLink(ByVal Link As LinkLabel)
        Try
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
        Catch Wrapped As TargetInvocationException
            Throw Wrapped.InnerException
        End Try
    End Sub

    Private Function Run(ByVal Tool As String, ByVal Arguments As String) As String
        Using Child As Process = Process.Start(New ProcessStartInfo(Tool, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return Child.StandardOutput.ReadToEnd().Trim()
        End Using
    End Function

    <Test>
    Public Sub RecordedNavigationKeysAreWrittenAsKeyStringsAndSentBackWhenHeard()
        Main.TabControl1.SelectedTab = Main.TabEditPage
        Main.chkRecordNavigation.Checked = True
        KeyEvent(Main.EventTextField, "OnKeyDown", Keys.ControlKey Or Keys.Control, Keys.S Or Keys.Control)
        KeyEvent(Main.EventTextField, "OnKeyUp", Keys.S Or Keys.Control, Keys.ControlKey)
        KeyEvent(Main.EventTextField, "OnKeyDown", Keys.Tab, Keys.Up, Keys.F5)
        Assert.AreEqual("{CtrlDown}s{CtrlUp}{Tab}{Up}{F5}", Main.EventTextField.Text)

        AddCommand("save and refresh", "K", Main.EventTextField.Text)
        Hear("save and refresh")
        CollectionAssert.AreEqual({"key 17 down", "key 83 down", "key 83 up", "key 17 up", "key 9 down", "key 9 up", "key 38 down", "key 38 up", "key 116 down", "key 116 up"},
                                  Win32Lines().Where(Function(Line) Line.StartsWith("key")).ToArray())
    End Sub

    <Test>
    Public Sub PrintWritesTheCommandsByApplicationAndOpensTheListing()
        Main.TabControl1.SelectedTab = Main.TabEditPage
        Assert.Throws(Of Win32Exception)(AddressOf Main.cmdPrint.PerformClick)
        Dim Listing As String = File.ReadAllText(Path.Combine(Documents, "e-Speaking.txt"))
        Dim iTunes As Integer = Listing.IndexOf("Application: iTunes")
        StringAssert.Contains("   show commands  | {Show Edit} | S |", Listing.Substring(0, iTunes))
        StringAssert.Contains("   next song  | {CtrlDown}{Right}{CtrlUp} | K |", Listing.Substring(iTunes))
    End Sub

    <Test>
    Public Sub WrongActivationCodeIsRefusedAndContinueStaysDisabled()
        AnswerMessageBoxes(DialogResult.OK)
        Main.TabControl1.SelectedTab = Main.TabAboutPage
        Main.btnUpgrade.PerformClick()
        Dim Activation As frmReleaseCode = Application.OpenForms.OfType(Of frmReleaseCode)().Single()
        Activation.txtSegment1.Text = "XXXX"
        Activation.txtSegment2.Text = "XXXX"
        KeyEvent(Activation.txtSegment2, "OnKeyUp", Keys.X)
        Assert.AreEqual({"You have not entered a correct activation code."}, MessageBoxes.ToArray())
        Assert.IsFalse(Activation.cmdContinue.Enabled)
        Assert.IsFalse(Member(Main, "StandardEditionEnabled"))
        Activation.cmdExit.PerformClick()
        Assert.IsTrue(Activation.IsDisposed)
    End Sub

    <Test>
    Public Sub StartupTipsShowATipAndTheNextOneAndTheirBoxFollowsTheOption()
        ' "new tip" is a built-in command of other editions; here it is in the user's command file.
        Dim Rule As String = String.Join(vbTab, {"<RULE ID=""15"" NAME=""new tip"" TOPLEVEL=""ACTIVE""><!-- 15", "New Tip", "S", "new tip", "False", "", "{New Tip}", "False", "0", "A", "False", "Global", "", " -->"})
        File.WriteAllText(CommandFile, File.ReadAllText(CommandFile).Replace("</GRAMMAR>", Rule & vbCrLf & "<P>new tip</P>" & vbCrLf & "</RULE>" & vbCrLf & "</GRAMMAR>"))
        Main = StartProgram(Fresh:=False)
        Main.optMicrophoneOn.Checked = True
        Main.chkStartupTips.Checked = True
        While Member(Main, "TipOfTheDay") Is Nothing
            Pump(10)
        End While
        Dim Tips As frmStartupTips = Member(Main, "TipOfTheDay")
        Assert.IsTrue(Tips.Visible)
        CollectionAssert.Contains(Tips.TipArray, Tips.lblTip.Text)
        Tips.lblTip.Text = ""
        Hear("new tip")
        CollectionAssert.Contains(Tips.TipArray, Tips.lblTip.Text)
        Tips.lblTip.Text = ""
        Tips.cmdNextTip.PerformClick()
        CollectionAssert.Contains(Tips.TipArray, Tips.lblTip.Text)

        Assert.IsTrue(Tips.chkShowTipsAgain.Checked)
        Tips.chkShowTipsAgain.Checked = False
        Assert.IsFalse(Main.chkStartupTips.Checked)
    End Sub

    <Test>
    Public Sub ScopeLogHoldsTheCommandHeardOutOfItsApplication()
        SetDesktop("foreground Untitled - Notepad")
        Pump(50)
        Hear("next song")
        Main.TabControl1.SelectedTab = Main.TabOptionsPage
        Assert.Throws(Of Win32Exception)(AddressOf Main.btnScopeErrorLog.PerformClick)
        StringAssert.Contains("Heard [next song] when in [Notepad].", File.ReadAllText(Path.Combine(Documents, "evveTo.txt")))
    End Sub

    <Test>
    Public Sub LinksOpenTheirUrlAndVoiceTrainingCallsTheTrainingUi()
        For Each Link As LinkLabel In {Main.lnkHelpCommands, Main.linkSupport, Main.lnkTTS}
            Assert.Throws(Of Win32Exception)(Sub() ClickLink(Link), Link.Name)
        Next
        ' The speech group (TTS link, voice training) is hidden here: no Speech control panel is
        ' registered. Its button is clicked all the same.
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.cmdVoiceTraining, {EventArgs.Empty})
        StringAssert.Contains("display: UserTraining", Said.ToString())
    End Sub

    <Test>
    Public Sub ExitSavesTheSettingsAndEndsTheProgram()
        ' Exit ends the process, so it is clicked in a program of its own, started as start.sh does
        ' with its own HOME and registry. Its window is moved first: the position is saved only at exit.
        Dim ExitButton As System.Drawing.Point = Main.btnExit.Location
        StopProgram()
        Dim Home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Home)
        Dim Start As New ProcessStartInfo("mono", "Calsarex.exe") With {.WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Start.EnvironmentVariables("HOME") = Home
        Start.EnvironmentVariables("MONO_REGISTRY_PATH") = Home
        Start.EnvironmentVariables("WIN32_STUB_LOG") = Path.Combine(Home, "win32.log")
        Using Program As Process = Process.Start(Start)
            Assert.AreEqual("say: Hello. Calsarex is ready.", Program.StandardOutput.ReadLine())
            Dim Window As String = Run("xdotool", "search --sync --onlyvisible --pid " & Program.Id & " --name ""^Calsarex for iTunes Edition Lite$""")
            Run("xdotool", "windowmove --sync " & Window & " 300 200")
            Run("xdotool", "mousemove --sync " & (305 + ExitButton.X) & " " & (205 + ExitButton.Y) & " click 1")
            Assert.IsTrue(Program.WaitForExit(20000))
        End Using
        Dim Settings As New XmlDocument()
        Settings.Load(Path.Combine(Home, ".mono/registry/CurrentUser/software/dalrorio/calsarex/settings/values.xml"))
        Assert.AreEqual("300", Settings.SelectSingleNode("//value[@name='AppPositionX']").InnerText)
        Assert.AreEqual("200", Settings.SelectSingleNode("//value[@name='AppPositionY']").InnerText)
    End Sub

End Class

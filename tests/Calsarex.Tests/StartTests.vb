Imports Calsarex

<TestFixture>
Public Class StartTests

    <TearDown>
    Public Sub Close()
        StopProgram()
    End Sub

    <Test>
    Public Sub FreshStartCreatesTheCommandFileAndSpeaksTheStartupMessage()
        Dim Main As frmMain = StartProgram()

        Assert.AreEqual("Calsarex for iTunes Edition Lite", Main.Text)
        ' StartProgram's fresh mode deletes this file first, so its presence proves the program
        ' wrote it at start, seeded with default commands such as these two.
        Assert.That(File.Exists(CommandFile))
        Dim Commands As String = File.ReadAllText(CommandFile)
        StringAssert.Contains("show commands", Commands)
        StringAssert.Contains("next song", Commands)
        StringAssert.Contains("say: Hello. Calsarex is ready.", Said.ToString())
    End Sub

    <Test>
    Public Sub HeardPhraseRunsOnlyWithTheMicrophoneOn()
        Dim Main As frmMain = StartProgram()

        Main.optMicrophoneOn.Checked = True
        ' RC.Hear is called directly here, skipping the module's Hear, which waits until the
        ' program listens again.
        Main.RC.Hear("show commands")
        Assert.AreSame(Main.TabEditPage, Main.TabControl1.SelectedTab)

        Main.TabControl1.SelectedTab = Main.TabAboutPage
        ' Pumping lets the timer tick between the two phrases, so the second one is refused
        ' because the microphone is off and not because it came too soon after the first.
        Pump(100)
        Main.optMicrophoneOff.Checked = True
        Main.RC.Hear("show commands")
        Assert.AreEqual("Microphone is turned off", Main.txtHeard.Text)
        Assert.AreSame(Main.TabAboutPage, Main.TabControl1.SelectedTab)
    End Sub

End Class

Imports System.Linq
Imports System.Reflection
Imports Calsarex

''' <summary>
''' The keyboard hook decides when the program listens. This edition starts with
''' push-to-talk on Scroll Lock (145); Options choose a new key through frmPressKey.
''' </summary>
<TestFixture>
Public Class KeyboardTests

    ''' <summary>
    ''' The high bit, &amp;H8000, is set while the key is down.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Integer

    <TearDown>
    Public Sub Close()
        ' Stops the program after each test so that the next one starts with its own hook.
        StopProgram()
    End Sub

    <Test>
    Public Sub PushToTalkKeyListensOnlyWhileHeld()
        Dim Main As frmMain = StartProgram()

        ' PressKeys feeds events through the program's hook; holding Scroll Lock turns the
        ' microphone on.
        PressKeys("down 145")
        Assert.IsTrue(Main.optMicrophoneOn.Checked)
        Main.RC.Hear("show commands")
        ' "show commands" opens the Edit tab only while listening.
        Assert.AreSame(Main.TabEditPage, Main.TabControl1.SelectedTab)

        Main.TabControl1.SelectedTab = Main.TabAboutPage
        PressKeys("up 145")
        Assert.IsTrue(Main.optMicrophoneOff.Checked)
        ' The release is not swallowed, so the system no longer sees the key as held.
        Assert.AreEqual(0, GetAsyncKeyState(145) And &H8000, "The release is passed on, so the key is not held.")
        Main.RC.Hear("show commands")
        ' With the microphone off, a recognition only shows this message and runs nothing.
        Assert.AreEqual("Microphone is turned off", Main.txtHeard.Text)
        Assert.AreSame(Main.TabAboutPage, Main.TabControl1.SelectedTab)
    End Sub

    <Test>
    Public Sub ToggleKeyIsCapturedOnReleaseAndTurnsTheMicrophoneOnAndOff()
        Dim Main As frmMain = StartProgram()
        ' Counts the capture forms first, so that only the change is measured.
        Dim KeyForms As Integer = Application.OpenForms.OfType(Of frmPressKey)().Count()

        ' Choosing toggle opens frmPressKey to capture the key.
        Main.optToggle.Checked = True
        Assert.AreEqual(KeyForms + 1, Application.OpenForms.OfType(Of frmPressKey)().Count())
        ' The key is taken on release, and the capture form closes.
        PressKeys("down 123", "up 123")
        StringAssert.Contains("say: Key has been accepted.", Said.ToString())
        StringAssert.Contains("say: Press that key to turn the microphone on, and, off.", Said.ToString())
        Assert.AreEqual(KeyForms, Application.OpenForms.OfType(Of frmPressKey)().Count())

        PressKeys("down 123", "up 123")
        Assert.IsTrue(Main.optMicrophoneOn.Checked)
        PressKeys("down 123", "up 123")
        Assert.IsTrue(Main.optMicrophoneOff.Checked)
        ' Scroll Lock no longer acts once toggle mode uses another key.
        PressKeys("down 145")
        Assert.IsTrue(Main.optMicrophoneOff.Checked)
    End Sub

    <Test>
    Public Sub NewPushToTalkKeyIsCapturedAndKeptAtTheNextStart()
        Dim Main As frmMain = StartProgram()

        ' Leaving push-to-talk and choosing it again opens a new capture, which takes F11 (122).
        Main.optVoiceToTalk.Checked = True
        Main.optPushToTalk.Checked = True
        PressKeys("down 122", "up 122")
        StringAssert.Contains("say: Press that key when you want me to listen.", Said.ToString())

        GetType(frmMain).GetMethod("SaveSettings", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, Nothing)
        StopProgram()
        ' After the stop, frmMain.DefInstance gives the form to check; the checks below show that
        ' 122 replaced 145.
        Main = frmMain.DefInstance
        PressKeys("down 145")
        Assert.IsTrue(Main.optMicrophoneOff.Checked)
        PressKeys("up 145", "down 122")
        Assert.IsTrue(Main.optMicrophoneOn.Checked)
        PressKeys("up 122")
        Assert.IsTrue(Main.optMicrophoneOff.Checked)
    End Sub

    <Test>
    Public Sub KeyWithModifiersOtherThanTheRecordedOnesIsIgnored()
        Dim Main As frmMain = StartProgram()

        ' Ctrl (17) held with Scroll Lock blocks it, Alt (18) does the same, and only the key with
        ' no modifier turns listening on.
        PressKeys("down 17", "down 145")
        Assert.IsFalse(Main.optMicrophoneOn.Checked)
        PressKeys("up 145", "up 17", "down 18", "down 145")
        Assert.IsFalse(Main.optMicrophoneOn.Checked)
        PressKeys("up 145", "up 18", "down 145")
        Assert.IsTrue(Main.optMicrophoneOn.Checked)
    End Sub

End Class

' Shows one randomly chosen usage tip in a dialog and lets the user draw another tip or close the
' dialog. The Load handler fills TipArray from index 0 upward, counting with tc, then trims tc
' back to the last filled index so that GetRandomNumber(0, tc) can pick any loaded tip. DoNextTip
' repeats that pick for the Next button. The "show tips again" check box is kept in step with a
' check box on the main form: it is read on load and written back on every change.
Partial Public Class frmStartupTips
    ''' <summary>
    ''' Ticks is a Long, so it is reduced modulo Integer.MaxValue first; the remainder always fits
    ''' in an Integer, so CInt cannot overflow.
    ''' </summary>
    Dim objRandom As New Random(CInt(Date.Now.Ticks Mod Integer.MaxValue))
    ''' <summary>
    ''' Upper bound 100 gives 101 slots, indices 0 to 100; tc is the next free slot while loading
    ''' and the last used index afterwards.
    ''' </summary>
    Public TipArray(100) As String, tc As Integer = 0

    ''' <summary>
    ''' Random.Next excludes its upper bound, so adding 1 makes High inclusive: (0, 20) calls
    ''' Next(0, 21) and can return any value from 0 to 20. High must stay below Integer.MaxValue.
    ''' </summary>
    Public Function GetRandomNumber(Optional ByVal Low As Integer = 1, _
    Optional ByVal High As Integer = 100) As Integer
        ' Return a random number between Low and High.
        Return objRandom.Next(Low, High + 1)
    End Function

    ''' <summary>
    ''' Before Load has run, tc is 0, so only index 0 can be picked; each draw is independent and
    ''' may repeat the tip already showing.
    ''' </summary>
    Public Sub DoNextTip()
        Dim i As Integer = GetRandomNumber(0, tc)
        lblTip.Text = TipArray(i)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub chkShowTipsAgain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowTipsAgain.CheckedChanged
        frmMain.DefInstance.chkStartupTips.Checked = chkShowTipsAgain.Checked
    End Sub

    Private Sub StartupTips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Copies the main form's setting first; if this changes the box, CheckedChanged writes the
        ' same value back.
        chkShowTipsAgain.Checked = frmMain.DefInstance.chkStartupTips.Checked
        TipArray(tc) = "Say 'Show Commands' to see a list of the voice commands you may speak."
        tc += 1
        TipArray(tc) = "The microphone is turned off by default." & vbCrLf & "Push the Scroll Lock key to give a command."
        tc += 1
        TipArray(tc) = "You can change the Push-To-Talk settings on the 'Options' tab."
        tc += 1
        TipArray(tc) = "Avoid using one syllable commands.  These may be misinterpreted by the the computer."
        tc += 1
        TipArray(tc) = "A digital microphone is worth the extra cost."
        tc += 1
        TipArray(tc) = "You can import voice commands for commonly used programs such as:" & vbCrLf & "Windows Media Player, Internet Explorer, Outlook"
        tc += 1
        TipArray(tc) = "You can define a key (on the Options screen) to toggle the microphone on and off."
        tc += 1
        TipArray(tc) = "This software has a built-in Phonetic Alphabet that you can toggle on and off."
        tc += 1
        TipArray(tc) = "You can create commands to work with specific applications such as Outlook or Word."
        tc += 1
        TipArray(tc) = "Global commands are available no matter which program is running."
        tc += 1
        TipArray(tc) = "You can create a Push-To-Talk key that will turn the microphone on only when that key is pushed."
        tc += 1
        TipArray(tc) = "If you have a question about a screen, just click on the 'Help' link in the upper right corner of that screen."
        tc += 1
        TipArray(tc) = "If you are using this with a Plasma monitor, make sure you check an Option to fade or move the application."
        tc += 1
        TipArray(tc) = "Different users may access this program.  The voice commands for each user are stored in the 'MyDocuments' folder of each user."
        tc += 1
        TipArray(tc) = "For optimal voice recognition, train the computer to recognize your voice. Click 'Speech Properties' on the Speech tab."
        tc += 1
        TipArray(tc) = "If you use the Mouse Movement commands, make sure you tell the mouse to 'STOP' when you want it to stop."
        tc += 1
        TipArray(tc) = "To open a website using your voice, enter the URL (http://www...) into the action box of your voice command."
        tc += 1
        TipArray(tc) = "You can change the voice of your computer using the Speech properties button."
        tc += 1
        TipArray(tc) = "When toggling the microphone on/off, use a key that is easy to reach and not used with other programs."
        tc += 1
        TipArray(tc) = "You should create a 'user profile' for better recognition.  See the Speech Properties button on the Speech tab."
        tc += 1
        TipArray(tc) = "A digital microphone is worth the extra cost."
        tc += 1

        ' Twenty-one tips leave tc at 21 after the last increment; subtracting 1 gives 20, the
        ' last filled index, so the draw never lands on an unfilled slot.
        tc -= 1
        Dim i As Integer = GetRandomNumber(0, tc)
        lblTip.Text = TipArray(i)
    End Sub

    Private Sub cmdTipClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTipClose.Click
        Me.Close()
    End Sub

    Public Sub cmdNextTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextTip.Click
        DoNextTip()
    End Sub


End Class

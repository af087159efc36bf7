Imports System.Reflection
Imports Calsarex

''' <summary>The Edit tab, options kept across a restart, built-in command sets.</summary>
<TestFixture>
Public Class EditorTests
    Inherits ProgramTests

    ''' <summary>
    ''' Switches to the Edit tab and expands the tree so that command nodes exist to select. It then
    ''' walks two levels, application nodes and their command nodes, comparing FullPath, for example
    ''' "iTunes\next song". The loops do not stop at a match, and a path that matches nothing leaves
    ''' the previous selection in place.
    ''' </summary>
    Private Sub SelectNode(ByVal FullPath As String)
        Main.TabControl1.SelectedTab = Main.TabEditPage
        Main.TreeView1.ExpandAll()
        For Each App As TreeNode In Main.TreeView1.Nodes
            If App.FullPath = FullPath Then Main.TreeView1.SelectedNode = App
            For Each Command As TreeNode In App.Nodes
                If Command.FullPath = FullPath Then Main.TreeView1.SelectedNode = Command
            Next
        Next
    End Sub

    ''' <summary>
    ''' Keeps only the "key &lt;vk&gt; down|up" lines of the stub win32 log, so that mouse and post
    ''' entries never disturb the keystroke sequences being compared.
    ''' </summary>
    Private Function KeyLines() As String()
        Return Win32Lines().Where(Function(Line) Line.StartsWith("key")).ToArray()
    End Function

    <Test>
    Public Sub TreeListsTheCommandsByApplicationAndSelectingOneFillsItsFields()
        Main.TreeView1.ExpandAll()
        ' The default commands fall into exactly these two application nodes, in this order.
        Assert.AreEqual({"Global", "iTunes"}, Main.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(Node) Node.Text).ToArray())
        ' Selecting a command node copies its stored phrase, keystrokes and command type into the
        ' edit fields checked below.
        SelectNode("iTunes\next song")
        Assert.AreEqual("next song", Main.txtPhrase.Text)
        Assert.AreEqual("{CtrlDown}{Right}{CtrlUp}", Main.EventTextField.Text)
        Assert.IsTrue(Main.optCTypeK.Checked)
    End Sub

    <Test>
    Public Sub AddedCommandIsHeardAtOnceUpdatedAndDeleted()
        ' Yes answers the confirmation asked before a delete; without it the deletions below would
        ' not go through.
        AnswerMessageBoxes(DialogResult.Yes)
        ' Adding writes the command file at once and makes the phrase hearable without a restart.
        ' The keys "hi" come back as press and release pairs of H (72) and I (73).
        AddCommand("say hello there", "K", "hi")
        StringAssert.Contains("say hello there", File.ReadAllText(CommandFile))
        Hear("say hello there")
        CollectionAssert.AreEqual({"key 72 down", "key 72 up", "key 73 down", "key 73 up"}, KeyLines())

        SelectNode("Global\say hello there")
        ' Only the keystrokes change; the log is cleared after the update so that KeyLines shows
        ' just the next Hear, now Y (89) and O (79).
        Main.EventTextField.Text = "yo"
        Main.cmdUpdate.PerformClick()
        File.WriteAllText(Win32Log, "")
        Hear("say hello there")
        CollectionAssert.AreEqual({"key 89 down", "key 89 up", "key 79 down", "key 79 up"}, KeyLines())
        ' The saved line starts with the phrase, the type K and the phrase again, so the update
        ' rewrote the record in place.
        StringAssert.Contains("say hello there" & vbTab & "K" & vbTab & "say hello there", File.ReadAllText(CommandFile))

        SelectNode("Global\say hello there")
        ' Renaming the phrase keeps the keystrokes: the new phrase still types "yo".
        Main.txtPhrase.Text = "say goodbye"
        Main.cmdUpdate.PerformClick()
        File.WriteAllText(Win32Log, "")
        Hear("say goodbye")
        CollectionAssert.AreEqual({"key 89 down", "key 89 up", "key 79 down", "key 79 up"}, KeyLines())
        StringAssert.Contains("say goodbye" & vbTab & "K" & vbTab & "say goodbye", File.ReadAllText(CommandFile))

        SelectNode("Global\say goodbye")
        ' Changing the scope moves the entry, because CommandList is keyed "scope\phrase". Only
        ' the iTunes key may end with the phrase, so the Global one must be gone.
        Main.optScopeSpecific.Checked = True
        Main.txtActiveApp.Text = "iTunes"
        Main.cmdUpdate.PerformClick()
        CollectionAssert.AreEqual({"iTunes\say goodbye"}, Main.CommandList.Keys.Cast(Of String).Where(Function(Key) Key.EndsWith("\say goodbye")).ToArray())

        SelectNode("iTunes\say goodbye")
        Main.cmdDelete.PerformClick()
        ' Lets the deletion finish before the file is read.
        Pump(100)
        StringAssert.DoesNotContain("say goodbye", File.ReadAllText(CommandFile))
        File.WriteAllText(Win32Log, "")
        Hear("say goodbye")
        ' No key lines means the deleted phrase no longer triggers anything.
        Assert.IsEmpty(KeyLines())
    End Sub

    <Test>
    Public Sub DeletingAnApplicationRemovesAllItsCommands()
        AnswerMessageBoxes(DialogResult.Yes)
        ' Gives iTunes a second command, so deleting the application must remove more than the
        ' default one.
        AddCommand("play ? jazz", "K", "j", Scope:="iTunes")
        SelectNode("iTunes")
        Main.cmdDelete.PerformClick()
        Pump(100)
        ' MessageBoxes records each prompt's text in the order shown.
        StringAssert.Contains("Are you sure you wish to delete all voice commands for iTunes?", MessageBoxes(0))
        StringAssert.DoesNotContain("next song", File.ReadAllText(CommandFile))
        StringAssert.DoesNotContain("jazz", File.ReadAllText(CommandFile))
        ' Only the Global node is left once iTunes and all its commands are gone.
        Assert.AreEqual(1, Main.TreeView1.Nodes.Count)
    End Sub

    <Test>
    Public Sub BadInputIsRefusedWithTheCodesMessage()
        ' OK dismisses each refusal so that the test can go on to the next case.
        AnswerMessageBoxes(DialogResult.OK)
        AddCommand("hello*there", "K", "hi")
        AddCommand("say hi", "K", "")
        ' The iTunes defaults already hold "next song", so this add is refused. The Global add
        ' after it is accepted, which is why four messages, not five, are expected.
        AddCommand("next song", "K", "n", Scope:="iTunes")
        AddCommand("next song", "K", "n")
        SelectNode("iTunes\next song")
        ' Clearing the phrase on an existing command makes the update, not the add, the one that
        ' refuses.
        Main.txtPhrase.Text = ""
        Main.cmdUpdate.PerformClick()
        Pump(100)
        ' Joining the messages into the failure text shows what was actually said if the count is
        ' off.
        Assert.AreEqual(4, MessageBoxes.Count, String.Join(" / ", MessageBoxes))
        StringAssert.Contains("No special characters are permitted.", MessageBoxes(0))
        StringAssert.StartsWith("Cannot add.  You must enter the keystrokes/command to be executed.", MessageBoxes(1))
        StringAssert.StartsWith("Cannot add.  Command/macro already exists for [next song].", MessageBoxes(2))
        StringAssert.StartsWith("Cannot update.  You must enter a phrase.", MessageBoxes(3))
    End Sub

    <Test>
    Public Sub PhraseOfAnotherScopeSharesItsIdAndTheFileReadsBackTheSame()
        ' Puts the phrase already used in the iTunes scope into Global as well.
        AddCommand("next song", "K", "n")
        ' Copies the table before the reload, so the comparison below is against the state before
        ' reading.
        Dim Before As New Hashtable(Main.CommandList)
        Assert.AreEqual(Main.CommandList("iTunes\next song").GetID, Main.CommandList("Global\next song").GetID)
        ' Calls the private file reader by reflection, rebuilding CommandList from the file just
        ' written. Equal keys and equal GetString values show that the file round-trips.
        GetType(frmMain).GetMethod("ReadTheXMLFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {CommandFile})
        CollectionAssert.AreEquivalent(Before.Keys, Main.CommandList.Keys)
        For Each Key As String In Before.Keys
            Assert.AreEqual(Before(Key).GetString(), Main.CommandList(Key).GetString(), Key)
        Next
        ' Both scopes answer to the one rule.
        SetDesktop("foreground Untitled - Notepad")
        ' Gives the program time to notice the new foreground window before it hears anything.
        Pump(50)
        Hear("next song")
        ' A single N press (78) shows the phrase fired once, not once per scope.
        CollectionAssert.AreEqual({"key 78 down", "key 78 up"}, KeyLines())
    End Sub

    <Test>
    Public Sub OptionsAreSavedAtExitAndRestoredAtStart()
        Main.chkMove.Checked = True
        Main.txtFadePercent.Text = "40"
        Main.txtAttentionCommand.Text = "Listen"
        ' SaveSettings is private and normally runs at exit, so it is invoked by reflection here.
        GetType(frmMain).GetMethod("SaveSettings", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, Nothing)
        ' Fresh:=False starts the program again on the settings just saved instead of a clean
        ' profile.
        Main = StartProgram(Fresh:=False)
        Assert.IsTrue(Main.chkMove.Checked)
        Assert.AreEqual("40", Main.txtFadePercent.Text)
        Assert.AreEqual("Listen", Main.txtAttentionCommand.Text)
    End Sub

    <Test>
    Public Sub BuiltInSetsAreAddedToAndRemovedFromTheCommands()
        ' Checking each box writes its built-in set into the command file at once; the phrases
        ' below sample each set.
        Main.chkPhoneticAlphabet.Checked = True
        Main.chkMouseMovement.Checked = True
        Main.chkMouseJumpTo.Checked = True
        Main.chkMouseClock.Checked = True
        Dim Commands As String = File.ReadAllText(CommandFile)
        For Each Phrase In {"alpha", "mouse up", "mouse five", "mouse clock three"}
            StringAssert.Contains(Phrase, Commands)
        Next
        ' Cleared first so that the heard text proves "mouse five" was recognized.
        Main.txtHeard.Text = ""
        Hear("mouse five")
        Assert.AreEqual("mouse five", Main.txtHeard.Text)
        ' Unchecking removes the same sets from the file.
        Main.chkPhoneticAlphabet.Checked = False
        Main.chkMouseMovement.Checked = False
        Main.chkMouseJumpTo.Checked = False
        Main.chkMouseClock.Checked = False
        Commands = File.ReadAllText(CommandFile)
        For Each Phrase In {"alpha", "mouse up", "mouse five", "mouse clock three"}
            StringAssert.DoesNotContain(Phrase, Commands)
        Next
        Main.txtHeard.Text = ""
        Hear("mouse five")
        ' An empty heard box shows the phrase is no longer recognized.
        Assert.AreEqual("", Main.txtHeard.Text)
    End Sub

End Class

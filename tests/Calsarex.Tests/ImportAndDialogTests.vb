Imports System.Net
Imports Calsarex

''' <summary>Commands imported from the web stand-in, dialog buttons and iTunes playlists as commands.</summary>
<TestFixture>
Public Class ImportAndDialogTests
    Inherits ProgramTests

    ' Mono reads http_proxy once, at the program's first web request, so one port serves the run.
    Private Shared ReadOnly Port As Integer = FreePort()
    Private Server As Process

    Private Shared Function FreePort() As Integer
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        FreePort = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
    End Function

    Public Overrides Sub Start()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port)
        MyBase.Start()
    End Sub

    Public Overrides Sub Close()
        ' Killing and then waiting frees the port before the next test starts another server.
        If Server IsNot Nothing Then Server.Kill() : Server.WaitForExit() : Server = Nothing
        ' Cleared so that later tests do not see the stub playlists.
        Environment.SetEnvironmentVariable("ITUNES_STUB_PLAYLISTS", Nothing)
        MyBase.Close()
    End Sub

    ''' <summary>Starts the web stand-in (stubs/www) on Port, serving its own pages or those under Data.</summary>
    Private Sub StartServer(Optional ByVal Data As String = "")
        Server = Process.Start(New ProcessStartInfo("mono", "www.exe " & Port & " " & Data) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Folder})
        ' The first line of output is taken as the sign that the server is listening; reading it
        ' keeps requests from going out too early.
        Server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>Starts the web stand-in on the pages given as pairs of "host/path" and content, kept under Documents\Name; activates the program and opens its Import tab.</summary>
    Private Sub ServeOnlyAndOpenImport(ByVal Name As String, ByVal ParamArray Pages() As String)
        ' Pages alternate a "host/path" at even indexes with its content at the next index, so an
        ' odd count would run past the array. Each folder is created because the paths include the
        ' host.
        Dim Data As String = Path.Combine(Documents, Name)
        For Page As Integer = 0 To Pages.Length - 1 Step 2
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Data, Pages(Page))))
            File.WriteAllText(Path.Combine(Data, Pages(Page)), Pages(Page + 1))
        Next
        StartServer(Data)
        Activate()
        Main.TabControl1.SelectedTab = Main.TabImportPage
    End Sub

    ''' <summary>Activates the program, then starts it again: the activated edition keeps its Import and Dialogs tabs.</summary>
    Private Sub Activate()
        Main.Unlock()
        Main = StartProgram(Fresh:=False)
        ' With the microphone on, Hear is acted on rather than turned away.
        Main.optMicrophoneOn.Checked = True
    End Sub

    ''' <summary>
    ''' Casts each item to String, so a list holding any other item type would throw.
    ''' </summary>
    Private Function Items(ByVal List As ListBox) As String()
        Return List.Items.Cast(Of String).ToArray()
    End Function

    <Test>
    Public Sub ChosenProgramsCommandsAreImportedAndHeardAtOnce()
        StartServer()
        Activate()
        Main.TabControl1.SelectedTab = Main.TabImportPage
        ' Games and applications are loaded into the same list box, each replacing the other.
        Main.cmdRetrieveGames.PerformClick()
        Assert.AreEqual({"Block Puzzle", "Kart Race"}, Items(Main.lstImportApps))
        Main.cmdRetrieveList.PerformClick()
        Assert.AreEqual({"Note Editor", "Picture Viewer"}, Items(Main.lstImportApps))
        ' Selecting an application fetches its command list into lstImported. Its order is not
        ' fixed, hence AreEquivalent.
        Main.lstImportApps.SelectedIndex = 0
        CollectionAssert.AreEquivalent({"save the note", "new note", "find a word"}, Items(Main.lstImported))
        Main.cmdImportCommands.PerformClick()
        ' Said holds the program's speech as "say: " lines.
        StringAssert.Contains("say: Commands for Note Editor have been added.", Said.ToString())
        StringAssert.Contains("save the note", File.ReadAllText(CommandFile))
        ' A foreground title naming the imported application puts its scope in force.
        SetDesktop("foreground notes - Note Editor")
        Pump(50)
        Hear("save the note")
        ' "save the note" sends Ctrl (17) held around S (83).
        CollectionAssert.AreEqual({"key 17 down", "key 83 down", "key 83 up", "key 17 up"}, Win32Lines().Where(Function(Line) Line.StartsWith("key")).ToArray())
    End Sub

    <Test>
    Public Sub DialogButtonsAreListedAddedAndClickedBySayingTheirName()
        Activate()
        ' Only the buttons given as 1 are listed. The static text and the button given as 0 are
        ' not.
        SetDesktop("foreground Unsaved Changes", "child Static 1 Keep the changes?", "child Button 1 Keep", "child Button 1 Discard", "child Button 0 Hidden")
        Pump(50)
        Assert.AreEqual({"Keep", "Discard"}, Items(Main.lstDialogItems))
        Main.TabControl1.SelectedTab = Main.TabDialogPage
        Main.cmdDialogAdd.PerformClick()
        ' The file gets a type L line for the lowercased button name.
        StringAssert.Contains("discard" & vbTab & "L" & vbTab, File.ReadAllText(CommandFile))
        Hear("discard")
        ' Hearing the name posts to the button whose text is Discard, in the form the log records.
        CollectionAssert.Contains(Win32Lines(), "post ""Discard"" 245 0 0")
    End Sub

    <Test>
    Public Sub PlaylistsAreListedAndTheSpokenOnePlays()
        Dim Playlists As String = Path.Combine(Documents, "playlists.txt")
        ' Each stub playlist line is "name|number". Of the three, only Road Trip is listed, with
        ' "Play " before it.
        File.WriteAllLines(Playlists, {"Road Trip|12", "Nothing Yet|0", "Podcasts|3"})
        Environment.SetEnvironmentVariable("ITUNES_STUB_PLAYLISTS", Playlists)
        SetDesktop("foreground iTunes")
        Pump(50)
        Assert.AreEqual({"Play Road Trip"}, Items(Main.lstDialogItems))
        ' Emptied so that the refresh must fill the list again.
        Main.lstDialogItems.Items.Clear()
        Hear("refresh playlists")
        Assert.AreEqual({"Play Road Trip"}, Items(Main.lstDialogItems))
        Hear("play road trip")
        ' The stub iTunes reports the playlist it starts as a "play: " line.
        StringAssert.Contains("play: Road Trip", Said.ToString())
    End Sub

    <Test>
    Public Sub ListWithoutItsMarkersIsNotRead()
        ' The application list has neither marker and the games list lacks its end marker. Both
        ' are rejected, but only the games failure is spoken.
        ServeOnlyAndOpenImport("www", "www.voicevendor.example/importsp.htm", "Note Editor|noteeditor.htm<br>",
                               "www.voicevendor.example/import_games.htm", "<BEGIN LIST>Block Puzzle|blockpuzzle.htm<br>")
        Main.cmdRetrieveList.PerformClick()
        Main.cmdRetrieveGames.PerformClick()
        Assert.IsEmpty(Items(Main.lstImportApps))
        StringAssert.DoesNotContain("applications", Said.ToString())
        StringAssert.Contains("say: Unable to get list of games from e speaking website", Said.ToString())
    End Sub

    <Test>
    Public Sub CommandLineWithTooFewFieldsIsSkippedAndAMissingListIsReported()
        ' The second command line has only two fields, so it is skipped. "Gone" points at a page
        ' that is never served.
        ServeOnlyAndOpenImport("www-short", "www.voicevendor.example/importsp.htm", "<BEGIN LIST>Note Editor|noteeditor.htm<br>Gone|gone.htm<br><END LIST>",
                               "www.commandlists.example/noteeditor.htm", "<BEGIN LIST>save the note|{CtrlDown}s{CtrlUp}|K|Saved<br>new note|{CtrlDown}n{CtrlUp}<br><END LIST>")
        Main.cmdRetrieveList.PerformClick()
        Main.lstImportApps.SelectedIndex = 0
        Assert.AreEqual({"save the note"}, Items(Main.lstImported))
        Main.lstImportApps.SelectedIndex = 1
        ' Selecting the application whose page is missing reports the failure aloud.
        StringAssert.Contains("say: Unable to get list of commands from e speaking website", Said.ToString())
    End Sub

    <Test>
    Public Sub UnreachableSiteIsReported()
        ' No server is started, so the proxy port refuses the request.
        Activate()
        Main.TabControl1.SelectedTab = Main.TabImportPage
        Main.cmdRetrieveList.PerformClick()
        StringAssert.Contains("say: Unable to get list of applications from e speaking website", Said.ToString())
    End Sub

End Class

Imports System.Reflection
Imports Microsoft.Win32
Imports Calsarex

''' <summary>
''' Starts the program the way its Main does, from its own output folder, after removing what an
''' earlier test left in Documents and the registry. test.sh gives each run fresh HOME and
''' MONO_REGISTRY_PATH folders; the win32 stand-in logs to WIN32_STUB_LOG and reads the keys
''' pressed from WIN32_STUB_KEYS.
''' </summary>
Public Module TestProgram

    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(TestProgram).Assembly.Location)
    Public ReadOnly Documents As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    Public ReadOnly CommandFile As String = Path.Combine(Documents, "Calsarex Commands.xml")
    Public ReadOnly Win32Log As String = Path.Combine(Documents, "win32.log")
    Public ReadOnly Desktop As String = Path.Combine(Documents, "desktop.txt")
    Public ReadOnly KeysFile As String = Path.Combine(Documents, "keys.txt")
    Public Said As StringWriter

    Public MessageBoxes As New List(Of String)
    Private Answerer As Timer

    ''' <summary>Starts the program; Fresh = False keeps the registry and Documents of the last run.</summary>
    Public Function StartProgram(Optional ByVal Fresh As Boolean = True) As frmMain
        StopProgram()
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("WIN32_STUB_LOG", Win32Log)
        Environment.SetEnvironmentVariable("WIN32_STUB_DESKTOP", Desktop)
        Environment.SetEnvironmentVariable("WIN32_STUB_KEYS", KeysFile)
        File.WriteAllText(Win32Log, "")
        File.WriteAllText(KeysFile, "")
        SetDesktop("foreground ")
        If Fresh Then
            File.Delete(CommandFile)
            Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\dalroRio", False)
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\dalroRio", False)
        End If
        Said = New StringWriter()
        Console.SetOut(Said)
        Dim Main As frmMain = frmMain.DefInstance
        Main.Show()
        Pump(50)
        Return Main
    End Function

    ''' <summary>From now on each message box the program shows is answered with Answer; its text is kept in MessageBoxes.</summary>
    Public Sub AnswerMessageBoxes(ByVal Answer As DialogResult)
        MessageBoxes.Clear()
        Answerer = New Timer With {.Interval = 20}
        AddHandler Answerer.Tick, Sub()
                                      For Each Box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                          If Box.GetType().Name = "MessageBoxForm" AndAlso Box.Visible AndAlso Box.DialogResult = DialogResult.None Then
                                              MessageBoxes.Add(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
                                              Box.DialogResult = Answer
                                          End If
                                      Next
                                  End Sub
        Answerer.Start()
    End Sub

    Public Sub StopProgram()
        If Answerer IsNot Nothing Then Answerer.Dispose()
        Dim Field As FieldInfo = GetType(frmMain).GetField("m_vb6FormDefInstance", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim Running As frmMain = Field.GetValue(Nothing)
        If Running IsNot Nothing Then Running.Dispose()
        kbdHook.UnhookKeyboard()
        frmMain.DefInstance = Nothing
    End Sub

    ''' <summary>Runs the message loop for a while, so that Timer1 ticks.</summary>
    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>
    ''' Hears a phrase once the program listens again: it drops a phrase heard while its purge
    ''' window (the same timer tick, or its own spoken answer) is still open.
    ''' </summary>
    Public Sub Hear(ByVal Phrase As String)
        Dim Main As frmMain = frmMain.DefInstance
        While Member(Main, "PurgeRecognitionUntilTimer") > Member(Main, "FlashLogoTimer")
            Pump(10)
        End While
        Main.RC.Hear(Phrase)
    End Sub

    ''' <summary>Adds a command through the Edit tab, the way a user does once the program is activated.</summary>
    Public Sub AddCommand(ByVal Phrase As String, ByVal Type As String, ByVal Action As String, Optional ByVal Scope As String = "", Optional ByVal Status As String = "A", Optional ByVal SayThis As String = "")
        Dim Main As frmMain = frmMain.DefInstance
        Main.Unlock()
        Main.TabControl1.SelectedTab = Main.TabEditPage
        Main.cmdNew.PerformClick()
        Main.txtPhrase.Text = Phrase
        ' The phrase is typed: its last key's KeyUp enables Add.
        GetType(frmMain).GetMethod("txtPhrase_KeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main.txtPhrase, New KeyEventArgs(Keys.A)})
        CType(Main.Controls.Find("optCType" & Type, True)(0), RadioButton).Checked = True
        If Scope <> "" Then
            Main.optScopeSpecific.Checked = True
            Main.txtActiveApp.Text = Scope
        End If
        Main.EventTextField.Text = Action
        CType(Main.Controls.Find("optStatus" & Status, True)(0), RadioButton).Checked = True
        Main.txtSayThis.Text = SayThis
        Main.cmdAdd.PerformClick()
    End Sub

    ''' <summary>A private field of the running program.</summary>
    Public Function Member(ByVal Main As frmMain, ByVal Name As String) As Object
        Return GetType(frmMain).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main)
    End Function

    ''' <summary>Lays out the stand-in desktop: "foreground title" and "child Class visible text" lines.</summary>
    Public Sub SetDesktop(ByVal ParamArray Lines() As String)
        File.WriteAllLines(Desktop, Lines)
    End Sub

    ''' <summary>Presses keys through the stand-in ("down 145", "up 145"), then lets the timer deliver them.</summary>
    Public Sub PressKeys(ByVal ParamArray Lines() As String)
        File.AppendAllLines(KeysFile, Lines)
        Pump(100)
    End Sub

    ''' <summary>Lines the win32 stand-in logged since the program started.</summary>
    Public Function Win32Lines() As String()
        Return File.ReadAllLines(Win32Log)
    End Function

End Module

''' <summary>A fixture whose tests each start the program with the microphone on and stop it after.</summary>
Public MustInherit Class ProgramTests

    Protected Main As frmMain

    <SetUp>
    Public Overridable Sub Start()
        Main = StartProgram()
        Main.optMicrophoneOn.Checked = True
    End Sub

    <TearDown>
    Public Overridable Sub Close()
        StopProgram()
    End Sub

End Class

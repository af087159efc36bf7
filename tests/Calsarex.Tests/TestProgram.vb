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
    Public ReadOnly Keys As String = Path.Combine(Documents, "keys.txt")
    Public Said As StringWriter

    Public Function StartProgram() As frmMain
        StopProgram()
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("WIN32_STUB_LOG", Win32Log)
        Environment.SetEnvironmentVariable("WIN32_STUB_DESKTOP", Desktop)
        Environment.SetEnvironmentVariable("WIN32_STUB_KEYS", Keys)
        File.WriteAllText(Win32Log, "")
        File.WriteAllText(Keys, "")
        SetDesktop("foreground ")
        File.Delete(CommandFile)
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\dalroRio", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\dalroRio", False)
        Said = New StringWriter()
        Console.SetOut(Said)
        Return frmMain.DefInstance
    End Function

    Public Sub StopProgram()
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

    ''' <summary>Lays out the stand-in desktop: "foreground title" and "child Class visible text" lines.</summary>
    Public Sub SetDesktop(ByVal ParamArray Lines() As String)
        File.WriteAllLines(Desktop, Lines)
    End Sub

    ''' <summary>Presses keys through the stand-in ("down 145", "up 145"), then lets the timer deliver them.</summary>
    Public Sub PressKeys(ByVal ParamArray Lines() As String)
        File.AppendAllLines(Keys, Lines)
        Pump(100)
    End Sub

    ''' <summary>Lines the win32 stand-in logged since the program started.</summary>
    Public Function Win32Lines() As String()
        Return File.ReadAllLines(Win32Log)
    End Function

End Module

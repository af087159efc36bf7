' Builds the main form and runs the whole startup sequence in its constructor. It creates the
' text-to-speech voice, then picks a registry settings key and a set of product strings, file
' names and links from substrings of the assembly title. It loads every saved option into the
' form's controls and the keyboard hook, then derives a release code from the stored product ID,
' compares it with the registered one and applies the trial-period rules. Next it creates the SAPI
' recognition context, the command XML file and the grammar, and fills the phrase tree. Most
' stages end the process with End when they fail, so each later stage can rely on the globals set
' before it. The title is tested again and again with InStr, so the order of the ElseIf branches
' decides which edition a title falls into, and the same title drives the final control layout.
Option Strict Off
Option Explicit On
Imports KeyActionSendKeyNamespace
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim m_ns As New Stack ' to keep names of tree nodes for editing their 

    ''' <summary>
    ''' Created empty as field initializers, before the constructor body runs, so any method the
    ''' constructor calls can already add to these shared tables.
    ''' </summary>
    Public CommandList As New Hashtable
    Public ImportList As New Hashtable

    Public LookForApps As New Hashtable

    Public ImportListCommands As New Hashtable

    Public CommandIDs As New Hashtable
    Public DialogListTypes As New Hashtable

    ''' <summary>
    ''' Still 0 when the constructor copies it into PurgeRecognitionUntilTimer, so that purge timer
    ''' also starts at 0.
    ''' </summary>
    Dim FlashLogoTimer As Long = 0
    Dim TimeInDirection As Long = 0
    Dim ScrollRate As Integer = 100
    Dim ScrollRateDefault As Integer = 100

    Dim AttentionSpanClock As Long = -60000
    Dim FloatToRight As Boolean = True
    Dim FloatToTop As Boolean = True

    Dim evveToIsActive As Boolean = False


    Dim TutorialTopic As Integer = 0
    Dim TutorialLesson As Integer = 0
    Dim TutorialStep As Integer = 0

    Dim TutorialTargetWord As String = "", TutorialTargetWordSpoken As Boolean = False
    Dim TutorialReturnNow As Boolean = True
    Dim TutorialLoopCounter As Integer = 0

    Dim ComputerIsTalkingNow As Boolean = False

    Dim AttentionCommandNeedsCreated As Boolean = False
    Dim DictationCommandNeedsCreated As Boolean = False

    Dim OkToFade As Boolean = False
    Dim ForceActivateMessage As Boolean = False

    ''' <summary>
    ''' Stays at 100 unless a trial branch below writes a red warning into lblDescription, in which
    ''' case it becomes 300.
    ''' </summary>
    Dim TimeToShowMarque As Integer = 100

    Dim StandBySayLoop As Integer = 0

    ''' <summary>
    ''' Its Title is read anew at each product-specific decision in the constructor rather than
    ''' being cached in a local.
    ''' </summary>
    Friend ainfo As New AssemblyInfo

    ''' <summary>
    ''' Becomes True only after the speech objects, grammar, phrase tree and window setup have run,
    ''' just before the edition-specific layout changes.
    ''' </summary>
    Dim ThisIsInitialized As Boolean = False
    Dim ThisScope As New vScope

    Dim clsName As String = Space(256)
    Dim pClsName As String = Space(256)
    Dim pText As String = Space(256)
    Dim wText As String = Space(256)
    Dim xText As String = Space(256)
    Dim yText As String = Space(256)
    Dim zText As String = Space(256)

    ''' <summary>
    ''' Runs the full startup in a fixed order, because the settings key, MyDocumentFolder and the
    ''' product strings set early are read by later steps. Several failures stop the whole process
    ''' with End instead of returning to the caller.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Registers this instance as the default form instance only when none exists yet, and then
        ' only while that default instance is being built or when this form's type declares the
        ' assembly's entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            ElseIf System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                m_vb6FormDefInstance = Me
            End If
        End If
        InitializeComponent()

        ' ActiveForm is read right after InitializeComponent, so mainForm holds whatever form is
        ' active at that moment, which may be another form or Nothing.
        mainForm = ActiveForm

        ' Without a voice object nothing can be spoken, so a failure shows a message and ends the
        ' process before anything else is loaded.
        Try
            Voice = New SpeechLib.SpVoiceClass
        Catch ex As Exception
            MsgBox("Error loading TTS objects! Please make sure SAPI5.1 is correctly installed.", MsgBoxStyle.Critical)
            End
        End Try

        'Always state variables that are going to be used for the application
        Try
            IsInitialized = True
            fRecoEnabled = False
            fGrammarLoaded = False
            KeyboardIsHooked = False
            ApplicationState = True
            ' Grows both arrays to upper bound 200, that is 201 slots, keeping any entries already
            ' present.
            ReDim Preserve CommandNames(200)
            ReDim Preserve CommandScope(200)

            ' Any title containing "Calsarex" uses the dalroRio settings key, and that test runs
            ' before the SyleRa test.
            If InStr(ainfo.Title(), "Calsarex") > 0 Then
                mySettings = "SOFTWARE\dalroRio\Calsarex\Settings"
            ElseIf InStr(ainfo.Title(), "SyleRa") > 0 Then
                mySettings = "SOFTWARE\evveTo\SyleRa\Settings"
            Else
                mySettings = "SOFTWARE\evveTo\evveTo\Settings"
            End If

            lblTitle.Text = ainfo.Title
            lblVersion.Text = String.Format("Version {0}", ainfo.Version)
            lblCopyright.Text = ainfo.Copyright
            lblDescription.Text = ainfo.Description

            Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

            ' Keeps the assembly path up to and including its last backslash. For example,
            ' C:\App\x.exe has its last backslash at position 7, which gives the 7-character
            ' string C:\App\, so later code can append folder names directly.
            ApplicationPath = myAssembly.Location.Substring(0, InStrRev(myAssembly.Location, "\"))
        Catch ex As Exception
            MsgBox("Error loading Assembly objects.", MsgBoxStyle.Critical)
            End
        End Try

        Try
            ' Skins live in a skins subfolder of the program folder, and the saved name, or the
            ' fallback LightBlue, selects the subfolder inside it.
            SkinsDirectory = ApplicationPath & "skins\"
            SkinName = CheckSetting(mySettings, "SkinName", "LightBlue")
            SkinDirectory = SkinsDirectory & SkinName & "\"
            FullWindow = True

            ' The first argument is False only for the skin named Windows and True for any other
            ' name. The result is kept in SkinLoaded.
            SkinLoaded = LoadSkin(IIf(SkinName = "Windows", False, True), False)
        Catch ex As Exception
            MsgBox("Error loading skin.  Please reinstall.", MsgBoxStyle.Critical)
            End
        End Try

        TabControl1.SelectedTab = TabAboutPage

        Try
            ' Uses the late-bound Windows Script Host shell object to look up the documents
            ' folder.
            Dim Shell As Object = CreateObject("Wscript.Shell")
            Dim SpecialFolders As Object = Shell.SpecialFolders
            MyDocumentFolder = SpecialFolders("MyDocuments")
            ' Drops one trailing backslash so the file names built below, which begin with a
            ' backslash, do not get a doubled separator. For example, D:\Docs\ becomes D:\Docs.
            If (Mid(MyDocumentFolder, Len(MyDocumentFolder), 1) = "\") Then
                MyDocumentFolder = Mid(MyDocumentFolder, 1, Len(MyDocumentFolder) - 1)
            End If
        Catch ex As Exception
            MsgBox("Error accessing documents from MyDocuments folder.", MsgBoxStyle.Critical)
            End
        End Try

        ' Default import links, set before the title branches, each of which assigns both of them
        ' again.
        ImportProgramsURL = "http://www.voicevendor.example/import.htm"
        ImportGamesURL = "http://www.voicevendor.example/import_games.htm"

        ' Titles are matched by substring, so the specific Calsarex editions must be tested
        ' before the bare "Calsarex" branch. "Media" is tested first of all.
        If InStr(ainfo.Title(), "Media") > 0 Then
            ' The Media title gets its own command file, registry ID location and help links. Like
            ' the other branches, it also sets the two code strings that the product ID check uses
            ' to build the release code.
            Me.Text = "evveTo Media Edition Lite"

            ApplicationName = "evveTo"
            ApplicationShortName = "evveTo"
            ApplicationVendor = "evveTo"
            ApplicationSupportEmail = "support@voicevendor.example"

            CommandFileName = MyDocumentFolder & "\evveTo ME Commands.xml"
            CBackupFileName = MyDocumentFolder & "\evveTo ME Commands backup.xml"

            RegistryProductIDLocation = "SOFTWARE\evveTo\evveTo\MediaEditionID"
            ProductIDCodes = "FR3XB924MSJPEZ6GVKNQ7WDYUCAT7HF934BS2PMZ"
            ReleaseCodesStandard = "G9H4C571LU9E68H91AP9K2MG7TD03QB628W57B938J01F47N9JA5XC8742712DFZ36R1978942S24Y5E"


            ImportProgramsURL = "http://www.voicevendor.example/importsp.htm"
            ImportGamesURL = "http://www.voicevendor.example/import_games.htm"
            linkSupport.Text = "http://www.voicevendor.example/supportme.htm"

            HelpImportURL = "http://www.voicevendor.example/help_import.htm"
            HelpCommandsURL = "http://www.voicevendor.example/help_commands.htm"
            HelpDialogsURL = "http://www.voicevendor.example/help_dialogs.htm"
            HelpOptionsURL = "http://www.voicevendor.example/help_options.htm"
            HelpSkinsURL = "http://www.voicevendor.example/help_skins.htm"
            HelpTTSURL = "http://www.voicevendor.example/text_to_speech.htm"
            HelpTutorialsURL = "http://www.voicevendor.example/demos.htm"
        ElseIf (InStr(ainfo.Title(), "Calsarex for Windows") > 0) Then
            Me.Text = "Calsarex for Windows"

            ApplicationName = "Calsarex"
            ApplicationShortName = "Calsarex"
            ApplicationVendor = "evveTo"
            ApplicationSupportEmail = "support@voicevendor.example"

            CommandFileName = MyDocumentFolder & "\Calsarex Commands.xml"
            CBackupFileName = MyDocumentFolder & "\Calsarex Commands backup.xml"

            RegistryProductIDLocation = "SOFTWARE\dalroRio\Calsarex\CalsarexID"
            ProductIDCodes = "JD7AUBFMEV63N7EBJBM2VU7BAFJN3FV2AMBVMDEF"
            ReleaseCodesStandard = "9H4C5ZKLU9E68H9XAP9K2MG7TDP3QB628W57B93EJSWF47N9JA5XC87427G2DFZ36RR978942S24Y5EG"


            ImportProgramsURL = "http://www.voicevendor.example/importsp.htm"
            ImportGamesURL = "http://www.voicevendor.example/import_games.htm"
            SoftwareActivationURL = "http://www.voicevendor.example/calsarex.htm"
            linkSupport.Text = "http://www.productsite.example/Support.htm"

            HelpImportURL = "http://www.productsite.example/help_import.htm"
            HelpCommandsURL = "http://www.productsite.example/help_commands.htm"
            HelpDialogsURL = "http://www.productsite.example/help_dialogs.htm"
            HelpOptionsURL = "http://www.productsite.example/help_options.htm"
            HelpSkinsURL = "http://www.productsite.example/help_skins.htm"
            HelpTTSURL = "http://www.productsite.example/text_to_speech.htm"
            HelpTutorialsURL = "http://www.productsite.example/demos.htm"

        ElseIf (InStr(ainfo.Title(), "Calsarex for Skype") > 0) Then
            Me.Text = "Calsarex for Skype"

            ApplicationName = "Calsarex"
            ApplicationShortName = "Calsarex"
            ApplicationVendor = "evveTo"
            ApplicationSupportEmail = "support@voicevendor.example"

            CommandFileName = MyDocumentFolder & "\Calsarex Commands.xml"
            CBackupFileName = MyDocumentFolder & "\Calsarex Commands backup.xml"

            RegistryProductIDLocation = "SOFTWARE\dalroRio\Calsarex\CalsarexID"
            ProductIDCodes = "JD7AUBFMEV63N7EBJBM2VU7BAFJN3FV2AMBVMDEF"
            ReleaseCodesStandard = "9H4C5ZKLU9E68H9XAP9K2MG7TDP3QB628W57B93EJSWF47N9JA5XC87427G2DFZ36RR978942S24Y5EG"


            ImportProgramsURL = "http://www.voicevendor.example/importsp.htm"
            ImportGamesURL = "http://www.voicevendor.example/import_games.htm"
            SoftwareActivationURL = "http://www.voicevendor.example/calsarex.htm"
            linkSupport.Text = "http://www.productsite.example/Support.htm"

            HelpImportURL = "http://www.productsite.example/help_import.htm"
            HelpCommandsURL = "http://www.productsite.example/help_commands.htm"
            HelpDialogsURL = "http://www.productsite.example/help_dialogs.htm"
            HelpOptionsURL = "http://www.productsite.example/help_options.htm"
            HelpSkinsURL = "http://www.productsite.example/help_skins.htm"
            HelpTTSURL = "http://www.productsite.example/text_to_speech.htm"
            HelpTutorialsURL = "http://www.productsite.example/demos.htm"

        ElseIf InStr(ainfo.Title(), "Calsarex") > 0 Then
            ' Reached by a title with the bare product name and no edition phrase. Its window text
            ' can be replaced near the end of the constructor when the standard edition is
            ' enabled.
            Me.Text = "Calsarex for iTunes Edition Lite"

            ApplicationName = "Calsarex"
            ApplicationShortName = "Calsarex"
            ApplicationVendor = "evveTo"
            ApplicationSupportEmail = "support@voicevendor.example"

            CommandFileName = MyDocumentFolder & "\Calsarex Commands.xml"
            CBackupFileName = MyDocumentFolder & "\Calsarex Commands backup.xml"

            RegistryProductIDLocation = "SOFTWARE\dalroRio\Calsarex\CalsarexID"
            ProductIDCodes = "JD7AUBFMEV63N7EBJBM2VU7BAFJN3FV2AMBVMDEF"
            ReleaseCodesStandard = "9H4C5ZKLU9E68H9XAP9K2MG7TDP3QB628W57B93EJSWF47N9JA5XC87427G2DFZ36RR978942S24Y5EG"


            ImportProgramsURL = "http://www.voicevendor.example/importsp.htm"
            ImportGamesURL = "http://www.voicevendor.example/import_games.htm"
            SoftwareActivationURL = "http://www.voicevendor.example/calsarex.htm"
            linkSupport.Text = "http://www.productsite.example/Support.htm"

            HelpImportURL = "http://www.productsite.example/help_import.htm"
            HelpCommandsURL = "http://www.productsite.example/help_commands.htm"
            HelpDialogsURL = "http://www.productsite.example/help_dialogs.htm"
            HelpOptionsURL = "http://www.productsite.example/help_options.htm"
            HelpSkinsURL = "http://www.productsite.example/help_skins.htm"
            HelpTTSURL = "http://www.productsite.example/text_to_speech.htm"
            HelpTutorialsURL = "http://www.productsite.example/demos.htm"


        ElseIf InStr(ainfo.Title(), "SyleRa") > 0 Then
            Me.Text = "SyleRa Lite"

            ApplicationName = "SyleRa"
            ApplicationShortName = "SyleRa"
            ApplicationVendor = "SyleRa"
            ApplicationSupportEmail = "support@secondproduct.example"

            CommandFileName = MyDocumentFolder & "\SyleRa Commands.xml"
            CBackupFileName = MyDocumentFolder & "\SyleRa Commands backup.xml"

            RegistryProductIDLocation = "SOFTWARE\evveTo\SyleRa\ProductID"
            ProductIDCodes = "JGEK6QVWNY7CDTUHAR7XFP3QBH29MRJYEXNR7PDS"
            ReleaseCodesStandard = "G9H4C571LU9E68H91AP9K2MG7TD03QB628W57B938J01F47N9JA5XC8742712DFZ36R1978942S24Y5E"


            ImportProgramsURL = "http://www.voicevendor.example/import.htm"
            ImportGamesURL = "http://www.voicevendor.example/import_games.htm"
            SoftwareActivationURL = "http://www.voicevendor.example/activate.htm"
            linkSupport.Text = "http://www.secondproduct.example/support.htm"

            HelpImportURL = "http://www.secondproduct.example/help_import.htm"
            HelpCommandsURL = "http://www.secondproduct.example/help_commands.htm"
            HelpDialogsURL = "http://www.secondproduct.example/help_dialogs.htm"
            HelpOptionsURL = "http://www.secondproduct.example/help_options.htm"
            HelpSkinsURL = "http://www.secondproduct.example/help_skins.htm"
            HelpTTSURL = "http://www.secondproduct.example/text_to_speech.htm"
            HelpTutorialsURL = "http://www.secondproduct.example/demos.htm"
        Else
            Me.Text = "evveTo Lite"

            ApplicationName = "evveTo Voice and Speech Recognition"
            ApplicationShortName = "evveTo"
            ApplicationVendor = "evveTo"
            ApplicationSupportEmail = "support@voicevendor.example"

            CommandFileName = MyDocumentFolder & "\evveTo Commands.xml"
            CBackupFileName = MyDocumentFolder & "\evveTo Commands backup.xml"

            RegistryProductIDLocation = "SOFTWARE\evveTo\evveTo\ProductID"
            ProductIDCodes = "JGEK6QVWNY7CDTUHAR7XFP3QBH29MRJYEXNR7PDS"
            ReleaseCodesStandard = "G9H4C571LU9E68H91AP9K2MG7TD03QB628W57B938J01F47N9JA5XC8742712DFZ36R1978942S24Y5E"

            ImportProgramsURL = "http://www.voicevendor.example/import.htm"
            ImportGamesURL = "http://www.voicevendor.example/import_games.htm"
            SoftwareActivationURL = "http://www.voicevendor.example/activate.htm"

            HelpImportURL = "http://www.voicevendor.example/help_import.htm"
            HelpCommandsURL = "http://www.voicevendor.example/help_commands.htm"
            HelpDialogsURL = "http://www.voicevendor.example/help_dialogs.htm"
            HelpOptionsURL = "http://www.voicevendor.example/help_options.htm"
            HelpSkinsURL = "http://www.voicevendor.example/help_skins.htm"
            HelpTTSURL = "http://www.voicevendor.example/text_to_speech.htm"
            HelpTutorialsURL = "http://www.voicevendor.example/demos.htm"
        End If

        myControlPanelRegistryLocation = "SOFTWARE\Microsoft\Windows\CurrentVersion\Control Panel\Cpls\"
        ' An empty registry value means no Speech control panel entry was found, and the SAPI
        ' control group is hidden.
        SpeechControlPanelFileName = GetRegistryKey(myControlPanelRegistryLocation, "Speech")
        If Len(SpeechControlPanelFileName) = 0 Then
            grpSAPIControl.Visible = False
        End If


        CommandID = 1
        PurgeRecognitionUntilTimer = FlashLogoTimer

        ConfirmingThisCommand = Nothing
        NeedToConfirmCommand = False
        Dim myDefaultMode As String = "1"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            myDefaultMode = "3"
        End If

        ' Any stored value other than 1 or 2 gives mode 3; for example, a stored 7 also yields 3.
        ' The setting is read twice, once for each comparison.
        ListeningMode = IIf(CheckSetting(mySettings, "ListeningMode", myDefaultMode) = "1", 1, IIf(CheckSetting(mySettings, "ListeningMode", myDefaultMode) = "2", 2, 3))

        ' Only the exact string T counts as checked, and the same rule holds for every T/F setting
        ' read below, so stored text such as t or True reads as False.
        chkOnTop.Checked = IIf(CheckSetting(mySettings, "AlwaysOnTop", "T") = "T", True, False)
        ' Applies the on-top choice right after it is loaded.
        SetWindowPosition()

        InMouseClick = 0
        StopMovingMouse = True
        MouseMovementDelay = 6
        DefaultMouseMovementDelay = 6

        ' These defaults only serve as the fallback argument passed to CheckSetting. The title
        ' test repeated before each one gives the product titles their own starting values.
        Dim DefaultStartupTips As String = "T"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultStartupTips = "F"
        End If

        Dim DefaultMouseButtons As String = "T"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultMouseButtons = "T"
        End If

        Dim DefaultStandbySay As String = "T"
        Dim DefaultStartupSay As String = "T"
        Dim DefaultInvalidScope As String = "T"

        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultInvalidScope = "F"
        End If

        Dim DefaultNoCommandsIn As String = "Registry"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultInvalidScope = "DefaulttxtNoCommands"
        End If

        Dim DefaultAttentionMode As String = "1"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultAttentionMode = "2"
        End If
        Dim DefaultValueForToggle As String = "191"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultValueForToggle = "0"
        End If
        Dim DefaultFlagValueForToggle As String = "2"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultFlagValueForToggle = "0"
        End If
        Dim DefaultValueForPTT As String = "0"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultValueForPTT = "145"
        End If
        Dim DefaultFlagValueForPTT As String = "0"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultFlagValueForPTT = "0"
        End If
        Dim DefaultReadDialogs As String = "T"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultReadDialogs = "F"
        End If
        Dim DefaultReadDialogButtons As String = "F"
        Dim DefaultDictationMode As String = "1"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultDictationMode = "2"
        End If
        Dim DefaultValueForDictToggle As String = "190"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultValueForDictToggle = "0"
        End If
        Dim DefaultFlagValueForDictToggle As String = "2"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultFlagValueForDictToggle = "0"
        End If
        Dim DefaultValueForPTD As String = "0"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultValueForPTD = "190"
        End If
        Dim DefaultFlagValueForPTD As String = "0"
        If InStr(ainfo.Title(), "Calsarex") > 0 Then
            DefaultFlagValueForPTD = "2"
        End If

        ' Val reads only the leading number, so a malformed stored value becomes 0 instead of
        ' raising an error.
        MouseSpeedFactor = Val(CheckSetting(mySettings, "MouseSpeed", "4"))
        chkMouseMovement.Checked = IIf(CheckSetting(mySettings, "MouseMovement", "F") = "T", True, False)
        chkMouseButtons.Checked = IIf(CheckSetting(mySettings, "MouseButtons", DefaultMouseButtons) = "T", True, False)
        chkMouseJumpTo.Checked = IIf(CheckSetting(mySettings, "MouseJumpTo", "F") = "T", True, False)
        chkMouseClock.Checked = IIf(CheckSetting(mySettings, "MouseClock", "F") = "T", True, False)
        chkPhoneticAlphabet.Checked = IIf(CheckSetting(mySettings, "PhoneticAlphabet", "F") = "T", True, False)
        chkAudioFeedback.Checked = IIf(CheckSetting(mySettings, "AudioFeedback", "T") = "T", True, False)
        chkMove.Checked = IIf(CheckSetting(mySettings, "FloatOnScreen", "F") = "T", True, False)
        chkFade.Checked = IIf(CheckSetting(mySettings, "FadeScreen", "F") = "T", True, False)
        txtFadePercent.Text = CheckSetting(mySettings, "FadePercent", "65")

        chkStartupTips.Checked = IIf(CheckSetting(mySettings, "StartupTips", DefaultStartupTips) = "T", True, False)
        chkStandbySay.Checked = IIf(CheckSetting(mySettings, "StandbySay", DefaultStandbySay) = "T", True, False)
        txtStandbySay.Text = CheckSetting(mySettings, "StandbySayMessage", "Standing by.")

        chkStartupSay.Checked = IIf(CheckSetting(mySettings, "StartupSay", DefaultStartupSay) = "T", True, False)
        txtStartupMessage.Text = CheckSetting(mySettings, "StartupMessage", "Hello. " & ApplicationName & " is ready.")

        ' For titles containing the product substring, the fallback here is never T, so the box
        ' starts unchecked unless T has been saved.
        chkInvalidScope.Checked = IIf(CheckSetting(mySettings, "InvalidScope", DefaultInvalidScope) = "T", True, False)
        txtInvalidScope.Text = CheckSetting(mySettings, "InvalidScopeMessage", "[C] is not a global command nor has it been assigned for use with the active application called [A]")

        chkDirectX.Visible = False

        chkReadDialogs.Checked = IIf(CheckSetting(mySettings, "ReadDialogs", DefaultReadDialogs) = "T", True, False)
        ' Multiplying by 1 forces a numeric conversion, and Max raises anything below 6 to 6. A
        ' stored 3 shows as 6, while 25 stays 25.
        txtReadDialogSize.Text = System.Math.Max(CheckSetting(mySettings, "ReadDialogSize", "25") * 1, 6)
        chkReadDialogButtons.Checked = IIf(CheckSetting(mySettings, "ReadDialogButtons", DefaultReadDialogButtons) = "T", True, False)
        txtDoneDictatingSay.Text = CheckSetting(mySettings, "DoneDictatingSay", "Dictation Stopped")

        chkSayThis.Checked = IIf(CheckSetting(mySettings, "SayThis", "T") = "T", True, False)

        txtNoCommandsIn.Text = CheckSetting(mySettings, "NoCommandsInScope", DefaultNoCommandsIn)

        ' Clamps the saved position to at least 1 and at most 50 pixels short of the primary
        ' screen's width or height. On a screen 1920 pixels wide, a saved X of 5000 becomes 1870
        ' and -10 becomes 1.
        Me.Left = System.Math.Min(System.Math.Max(CheckSetting(mySettings, "AppPositionX", "25") * 1, 1), Screen.PrimaryScreen.Bounds.Width - 50)
        Me.Top = System.Math.Min(System.Math.Max(CheckSetting(mySettings, "AppPositionY", "25") * 1, 1), Screen.PrimaryScreen.Bounds.Height - 50)

        ' A value outside 1 to 3 leaves all three option buttons as they were.
        AttentionMode = CheckSetting(mySettings, "AttentionMode", DefaultAttentionMode) * 1
        If AttentionMode = 1 Then
            optToggle.Checked = True
        ElseIf AttentionMode = 2 Then
            optPushToTalk.Checked = True
        ElseIf AttentionMode = 3 Then
            optVoiceToTalk.Checked = True
        End If
        ' These key values are placed on kbdHook before the hook is installed further down, so the
        ' hook starts out with the saved keys.
        kbdHook.ValueForToggle = CheckSetting(mySettings, "ValueForToggle", DefaultValueForToggle) * 1
        kbdHook.flagValueForToggle = CheckSetting(mySettings, "flagValueForToggle", DefaultFlagValueForToggle) * 1
        kbdHook.ValueForPTT = CheckSetting(mySettings, "ValueForPTT", DefaultValueForPTT) * 1
        kbdHook.flagValueForPTT = CheckSetting(mySettings, "flagValueForPTT", DefaultFlagValueForPTT) * 1
        txtAttentionCommand.Text = CheckSetting(mySettings, "AttentionCommand", "Computer")
        txtAttentionResponse.Text = CheckSetting(mySettings, "AttentionResponse", "Yes")
        numAttentionSpan.Value = CheckSetting(mySettings, "AttentionSpan", "10") * 1
        'end of attention settings

        'dictation settings
        DictationMode = CheckSetting(mySettings, "DictationMode", DefaultDictationMode) * 1
        ' As with the attention mode, only the values 1, 2 or 3 select an option button.
        If DictationMode = 1 Then
            optToggleDictate.Checked = True
        ElseIf DictationMode = 2 Then
            optPushToDictate.Checked = True
        ElseIf DictationMode = 3 Then
            optVoiceToDictate.Checked = True
        End If


        ' The dictation key values are also set before the hook is installed below, for the same
        ' reason as the attention keys.
        kbdHook.ValueForDictToggle = CheckSetting(mySettings, "ValueForDictToggle", DefaultValueForDictToggle) * 1
        kbdHook.flagValueForDictToggle = CheckSetting(mySettings, "flagValueForDictToggle", DefaultFlagValueForDictToggle) * 1
        kbdHook.ValueForPTD = CheckSetting(mySettings, "ValueForPTD", DefaultValueForPTD) * 1
        kbdHook.flagValueForPTD = CheckSetting(mySettings, "flagValueForPTD", DefaultFlagValueForPTD) * 1
        txtDictationCommand.Text = CheckSetting(mySettings, "DictationCommand", "Start Dictation")
        txtDictationResponse.Text = CheckSetting(mySettings, "DictationResponse", "You may begin dictating")
        txtStopDictationCommand.Text = CheckSetting(mySettings, "StopDictationCommand", "Stop Dictation")
        chkVcInDictMode.Checked = IIf(CheckSetting(mySettings, "VoiceCommandsInDictMode", "T") = "T", True, False)

        ' The hook is installed only when HookButtonIsChecked reports True, and KeyboardIsHooked,
        ' set False earlier, records that it was installed.
        If HookButtonIsChecked() Then
            kbdHook.HookKeyboard()
            KeyboardIsHooked = True
        End If

        cmdAdd.Enabled = False
        cmdUpdate.Enabled = False
        cmdDelete.Enabled = False

        ToPt.X = 0 : ToPt.Y = 0

        ' Tries up to twelve times to get a product ID whose first two 2-character pairs both
        ' occur in ProductIDCodes. Exceptions inside a pass are swallowed but still count. Because
        ' ixx is tested before it is incremented, passes 1 to 11 see values 0 to 10, and the
        ' twelfth pass sees 11 and ends the process.
        Dim UserDemandsNewProductID As Boolean = False
        Dim ixx As Integer = 0
        Do
            Try
                ' The lines below read thisProductID right after this call.
                ' UserDemandsNewProductID is passed as True on any pass that follows a failed pair
                ' lookup.
                CheckProductID(RegistryProductIDLocation, "ProductID", UserDemandsNewProductID)

                'write down the date when the hook is first called
                'so that once the trial period is done the software may not work
                If GetRegistryKey(RegistryProductIDLocation, "ProductDC") = "" Then
                    SetRegistryKey(RegistryProductIDLocation, "ProductDC", EncryptDate())
                End If

                '-----------------Start of the Product ID verification section
                'this code will take the Product ID and convert to a release code

                'create the standard edition release code
                Dim StandardCodeP1 As String = Mid(thisProductID, 1, 2)
                ' Splits the first four characters of the ID into two pairs. Mid returns fewer
                ' characters for a short ID, and the length checks below catch that.
                Dim StandardCodeP2 As String = Mid(thisProductID, 3, 2)

                Dim StandardCodeP1_Valid As Boolean = True
                Dim StandardCodeP2_Valid As Boolean = True
                ' Trim makes a pair with a leading or trailing space fail as well; for example, a
                ' letter followed by a space trims to length 1. Either failure ends the process.
                StandardCodeP1_Valid = (Len(Trim(StandardCodeP1)) = 2)
                StandardCodeP2_Valid = (Len(Trim(StandardCodeP2)) = 2)
                If StandardCodeP1_Valid = False Or StandardCodeP2_Valid = False Then
                    MsgBox("Unable to store the Product ID.")
                    End
                End If


                StandardReleaseCode = ""

                ' InStr finds the pair anywhere in ProductIDCodes, and the position is halved into
                ' a 1-based pair index. Storing the Double in a Short rounds to even: a match at
                ' character 5 gives (5+1)/2 = 3, a match at character 4 gives 2.5, which becomes
                ' 2, and no match gives 0.5, which becomes 0 and fails the test below.
                Dim StandardCodeP1_Position As Short = (InStr(ProductIDCodes, StandardCodeP1) + 1) / 2
                Dim StandardCodeP2_Position As Short = (InStr(ProductIDCodes, StandardCodeP2) + 1) / 2

                If StandardCodeP1_Position >= 1 And StandardCodeP2_Position >= 1 Then
                    ' Each pair index selects a 4-character block; for example, index 3 takes
                    ' characters 9 to 12 of ReleaseCodesStandard. The computed release code is
                    ' therefore two blocks, 8 characters in all.
                    StandardReleaseCode = StandardReleaseCode & Mid(ReleaseCodesStandard, (StandardCodeP1_Position * 4) - 3, 4)
                    StandardReleaseCode = StandardReleaseCode & Mid(ReleaseCodesStandard, (StandardCodeP2_Position * 4) - 3, 4)
                    Exit Do
                Else
                    ' A pair that is not found asks for a new product ID on the next pass instead
                    ' of ending the process at once.
                    UserDemandsNewProductID = True
                End If
            Catch vError As Exception
            End Try

            If ixx > 10 Then
                MsgBox("Unable to create the Product ID.")
                End
            End If
            ixx = ixx + 1
        Loop

        ' The stored release code must match the computed one exactly before the standard-edition
        ' indicators are shown. The trial block below then runs only while StandardEditionEnabled
        ' is still False.
        thisReleaseCode = GetRegistryKey(RegistryProductIDLocation, "ReleaseCode")

        'check if this is the standard edition (vs ST-AIM or ST-EIM)
        StandardEditionEnabled = False
        If thisReleaseCode = StandardReleaseCode Then
            ShowStandardEditionIndicators()
        End If

        ' A title with the bare product name but none of the substrings listed here skips the
        ' trial checks entirely.
        If (InStr(ainfo.Title, "Calsarex for Windows") > 0) Or (InStr(ainfo.Title, "Calsarex for Skype") > 0) Or (InStr(ainfo.Title, "evveTo") > 0) Or (InStr(ainfo.Title, "SyleRa") > 0) Then
            'enfore the 30 day trial period here.  Ability to use the software stops there.
            'trial period begins at the first time that the product ID page was shown to the user.
            'Here we will allow the user to use the software for 30 days max if there is not
            'a valid product ID or release code yet.
            If StandardEditionEnabled = False Then
                Dim myStartingDateAsDateTime As Date = Now
                Dim myTrialDatePeriod As String = GetRegistryKey(RegistryProductIDLocation, "ProductDC")
                ' Ticks divided by 10,000,000 gives whole seconds since year 1. The decrypted
                ' ProductDC value goes through CDbl, so it has to be numeric text.
                Dim dayCount As Long = System.Math.Round(myStartingDateAsDateTime.Ticks / 10000000, 0) - CDbl(DecryptDate(myTrialDatePeriod)) * 1 ' number of seconds since first time this machine was used.
                ' The quotient is a Double that is rounded when stored in the Long, so 4.6 days
                ' counts as 5 and 2.5 days as 2.
                dayCount = dayCount / 86400 ' convert seconds into days
                ' Calsarex titles get 30 days here and other titles get 15. numberOfDays adds 15
                ' back for non-Calsarex titles, so the message still counts toward 30. For
                ' example, day 4 gives daysLeft 11 and shows 26.
                Dim daysLeft As Integer = IIf(InStr(ainfo.Title, "Calsarex") > 0, 30, 15) - dayCount
                Dim numberOfDays As Integer = IIf(InStr(ainfo.Title, "Calsarex") > 0, 0, 15) + daysLeft

                ' A clock set back before the stored date makes dayCount negative and daysLeft
                ' larger than 30, so this branch is skipped and the expired handling below
                ' applies.
                If daysLeft > 0 And daysLeft <= 30 Then
                    'this product has grace
                    Dim alertMessageTitle As String = "The software can be used without activation for 30 days after it has been installed." + vbCrLf + vbCrLf + "You have " + numberOfDays.ToString() + " days left."
                    lblDescription.Text = alertMessageTitle
                    lblDescription.BackColor = Color.Red
                    lblDescription.ForeColor = Color.White
                    TimeToShowMarque = 300
                    ' Setting the flag during the grace period also makes the end-of-constructor
                    ' layout treat the program as the standard edition.
                    StandardEditionEnabled = True
                    ShowStandardEditionIndicators()
                ElseIf (InStr(ainfo.Title, "Calsarex for Windows") > 0) Then
                    Dim alertMessageTitle As String = "Sorry.  The trial period for this software has expired." + vbCrLf + vbCrLf + "Would you like more information about activating this software?"
                    Voice.Speak(alertMessageTitle, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                    Dim alertResults As MsgBoxResult = MsgBox(alertMessageTitle, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing)
                    If alertResults = 6 Then
                        Dim alertMessage As String = "More information is available at: " + SoftwareActivationURL + vbCrLf + vbCrLf + "Would you like to go there now?"
                        Dim alertResults2 As MsgBoxResult = MsgBox(alertMessage, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing)
                        If alertResults2 = 6 Then
                            System.Diagnostics.Process.Start(SoftwareActivationURL)
                        End If
                    End If
                    TabImportPage.Enabled = False
                    TabDialogPage.Enabled = False
                    TabEditPage.Enabled = False
                    TabSkinsPage.Enabled = False
                    TabOptionsPage.Enabled = False
                Else
                    ' Recomputed against 30 days. For a title given 15 days, day 20 gives 10 here
                    ' and shows the 15-days message, while day 31 gives -1 and sets
                    ' ForceActivateMessage. For a title that already had 30 days, the value is
                    ' unchanged, so it always lands in the expired case.
                    daysLeft = 30 - dayCount
                    If daysLeft > 0 And daysLeft <= 30 Then
                        'Standard Edition grace period has passed now
                        Dim alertMessage As String = "15 days of the trial period have passed. You need to activate the software if you wish to modify commands."
                        lblDescription.Text = alertMessage
                        lblDescription.BackColor = Color.Red
                        lblDescription.ForeColor = Color.White
                        TimeToShowMarque = 300
                    Else
                        'No free period.  You must purchase the product.
                        ForceActivateMessage = True
                        Dim alertMessage As String = "The 30 day trial period has expired. You will need to activate this software before continuing to use it."
                        lblDescription.Text = alertMessage
                        lblDescription.BackColor = Color.Red
                        lblDescription.ForeColor = Color.White
                        TimeToShowMarque = 300
                    End If

                End If


            End If
        End If


        Try
            ' The shared recognition context is created first. The empty loop still calls
            ' GetRecognizers, so a failure there lands in the same handler.
            RC = New SpeechLib.SpSharedRecoContextClass

            For Each token As SpeechLib.ISpeechObjectToken In RC.Recognizer.GetRecognizers
            Next
        Catch es As Exception
            ' Whatever the user answers, the handler ends the process after its prompts, because
            ' nothing below can work without SAPI.
            If InStr(ainfo.Title, "Calsarex") > 0 Then
                If MsgBox("Calsarex requires the use of the Microsoft Speech Application Program Interface (SAPI)." & vbCrLf & "Microsoft SAPI has not been installed on your system yet." & vbCrLf & "You need to download Microsoft SAPI from the Microsoft website." & vbCrLf & "evveTo cannot continue without this component from Microsoft." & vbCrLf & "Would you like more information about this?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                    If MsgBox("More information is available at: http://www.productsite.example/sapi.htm" & vbCrLf & vbCrLf & "Would you like to go there now?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                        Process.Start("http://www.productsite.example/sapi.htm")
                    End If
                End If
            ElseIf InStr(ainfo.Title, "SyleRa") > 0 Then
                If MsgBox("SyleRa requires the use of the Microsoft Speech Application Program Interface (SAPI)." & vbCrLf & "Microsoft SAPI has not been installed on your system yet." & vbCrLf & "You need to download Microsoft SAPI from the Microsoft website." & vbCrLf & "evveTo cannot continue without this component from Microsoft." & vbCrLf & "Would you like more information about this?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                    If MsgBox("More information is available at: http://www.secondproduct.example/sapi.htm" & vbCrLf & vbCrLf & "Would you like to go there now?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                        Process.Start("http://www.secondproduct.example/sapi.htm")
                    End If
                End If
            Else
                If MsgBox("evveTo requires the use of the Microsoft Speech Application Program Interface (SAPI)." & vbCrLf & "Microsoft SAPI has not been installed on your system yet." & vbCrLf & "You need to download Microsoft SAPI from the Microsoft website." & vbCrLf & "evveTo cannot continue without this component from Microsoft." & vbCrLf & "Would you like more information about this?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                    If MsgBox("More information is available at: http://www.voicevendor.example/sapi.htm" & vbCrLf & vbCrLf & "Would you like to go there now?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                        Process.Start("http://www.voicevendor.example/sapi.htm")
                    End If
                End If
            End If

            End
        End Try

        'set event interests
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREInterference, False)
        ' Of the events listed here, only the audio level event is turned on; the rest are
        ' switched off.
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREHypothesis, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREBookmark, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREPhraseStart, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SRESoundStart, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SRESoundEnd, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREStreamStart, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREStreamEnd, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREFalseRecognition, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREAdaptation, False)
        SetEventInterest(SpeechLib.SpeechRecoEvents.SREAudioLevel, True)


        Try
            ' A failure here is reported but does not stop startup. The grammar load loop below is
            ' where a bad state forces a decision.
            LoadGrammarObj()
        Catch es As Exception
            MsgBox("Error loading Grammar objects! Please make sure SAPI5.1 is correctly installed.", MsgBoxStyle.Critical)
        End Try

        ' The step runs once. An exception leaves the file missing, and the grammar load below
        ' then reports the error.
        Do
            Try
                ' Dir returns an empty string only when the file is missing, so an existing
                ' command file is never overwritten here. For a title matching both substrings
                ' tested, playlist data goes to the dialog before the file is written, and dialog
                ' items are added after it.
                If (Len(Dir(CommandFileName)) = 0) Then
                    If InStr(ainfo.Title, "Calsarex") > 0 And InStr(ainfo.Title, "iTunes") > 0 Then
                        iTunesPlayListsToDialog()
                    End If
                    CreateCommandFile()

                    If InStr(ainfo.Title, "Calsarex") > 0 And InStr(ainfo.Title, "iTunes") > 0 Then
                        AddTheseDialogItems()
                    End If
                End If
                Exit Do
            Catch e As Exception
                Exit Do
            End Try
        Loop

        'create the default context free grammar
        Do
            ' Repeats until fGrammarLoaded is True. Choosing to regenerate overwrites the command
            ' file and retries the load, and a regenerated file that still fails brings the
            ' prompts back. Any answer other than Yes at the first or third prompt ends the
            ' process.
            LoadDefaultCnCGrammar()

            If fGrammarLoaded = True Then
                Exit Do
            Else
                If MsgBox("Initial Load Error reading the XML file." + vbCrLf + "Would you like to continue?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                    MsgBox("The XML file will need to be fixed or regenerated." + vbCrLf + "If it is regenerated, then you will loose the" + vbCrLf + "previous commands you may have created." + vbCrLf + "If you choose to have the XML file regenerated, then" + vbCrLf + "you will loose commands you previously created.", vbOKOnly)
                    If MsgBox("Would you like me to regenerate the XML file?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.MsgBoxSetForeground, Nothing) = MsgBoxResult.Yes Then
                        CreateCommandFile()
                    Else
                        MsgBox("The XML file is stored in your MyDocuments folder at: " + vbCrLf + CommandFileName + vbCrLf + vbCrLf + "If you are interested, " + ApplicationVendor + " can make an attempt" + vbCrLf + "to repair the file and examine the cause for the error message." + vbCrLf + "Please email the above XML file as an attachment and" + vbCrLf + "send it to: " + ApplicationSupportEmail + vbCrLf + vbCrLf + "Sorry for this inconvenience.", vbOKOnly)
                        End
                    End If
                Else
                    End
                End If
            End If
        Loop

        Try
            PopulatePhraseTree()
        Catch ex As Exception
            ' Inside a Catch, Err still holds the exception's number and description, so this
            ' reports the failure and startup continues.
            MsgBox("Error Code: " & Err.Number & vbCrLf & Err.Description, vbOKOnly)
        End Try

        ' These window setup calls share one handler, so a failure skips every call after it, for
        ' example GetSkinNames, without stopping startup.
        Try
            ShowListeningStatus()
            SetWindowHeight()

            SetSayThisStatus()
            ShowMouseSpeed()
            GetSkinNames()
        Catch ex As Exception
            MsgBox("Sorry.  Could not Setup Windows.")
        End Try

        ThisScope.ResetScopeErrorReport(ainfo.Title)
        If chkStartupSay.Checked = True Then
            ' SVSFDefault speaks synchronously, so the constructor waits until the startup message
            ' has been spoken, unlike the asynchronous expiry prompt earlier.
            Voice.Speak(txtStartupMessage.Text, SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
        End If

        ' Set before the layout code below, which only hides, resizes and moves controls.
        ThisIsInitialized = True

        ' The Media layout hides the dialog tab and several groups, then shifts controls by fixed
        ' steps of 50 and 72 pixels to fill the freed space. The vertical moves use cmdNew.Height,
        ' which does not change as cmdNew moves, so Frame6, cmdNew and cmdAdd all rise by the same
        ' amount.
        If InStr(ainfo.Title(), "Media") > 0 Then
            GroupBox7.Visible = False
            grpTTS.Visible = False
            grpDictation.Visible = False
            Frame5.Visible = False

            TabDialogPage.Visible = False
            With Frame3
                .Left = .Left + 72
            End With

            With txtPhrase
                .Left = .Left + 50
                .Width = .Width - 50
            End With

            With lblPhrase
                .Left = .Left + 50
            End With

            With EventTextField
                .Width = .Width - 50
            End With

            With Frame6
                .Width = .Width - 50
                .Left = .Left + 50
            End With

            With txtSayThis
                .Width = .Width - 50
            End With

            With Frame6
                .Top = .Top - cmdNew.Height
            End With
            With cmdNew
                .Top = .Top - cmdNew.Height
            End With
            With cmdAdd
                .Top = .Top - cmdNew.Height
            End With
            ' cmdNew and cmdAdd move right by twice the width of cmdNew, and cmdAdd then takes the
            ' width of cmdUpdate.
            With cmdNew
                .Left = .Left + cmdNew.Width * 2
            End With
            With cmdAdd
                .Left = .Left + cmdNew.Width * 2
            End With
            cmdAdd.Width = cmdUpdate.Width

            With TreeView1
                .Width = .Width + 50
            End With
        ElseIf InStr(ainfo.Title(), "Calsarex for Windows") > 0 Then
            ' GroupBox7 is shown only when StandardEditionEnabled was set, either by a matching
            ' release code or by the trial grace period.
            If Not StandardEditionEnabled Then
                GroupBox7.Visible = False
            Else
                GroupBox7.Visible = True
            End If

            grpTTS.Visible = False
            GroupBox3.Text = "Calsarex"
            grpDictation.Visible = False
            Frame5.Visible = False
        ElseIf InStr(ainfo.Title(), "Calsarex for Skype") > 0 Then
            cmdTutorial.Visible = False
            lblSelectTutorial.Visible = False
            ' grpTTS takes the position of the dictation group, which is hidden right after.
            ' Hiding a control does not change its Top, so the order of these two lines does not
            ' matter.
            grpTTS.Top = grpDictation.Top
            grpDictation.Visible = False
            If Not StandardEditionEnabled Then
                GroupBox7.Visible = False
            Else
                GroupBox7.Visible = True
            End If

            GroupBox3.Text = "Calsarex"
            Frame5.Visible = False
        ElseIf InStr(ainfo.Title(), "Calsarex") > 0 Then
            GroupBox3.Text = "Calsarex"
            Frame5.Visible = False
            grpDictation.Visible = False
            grpTTS.Top = grpDictation.Top
            grpDictation.Visible = False
            cmdTutorial.Visible = False
            lblSelectTutorial.Visible = False

            ' Without the standard edition, the import and dialog tabs are removed from the tab
            ' control altogether rather than disabled, and the whole tree is expanded.
            If Not StandardEditionEnabled Then
                GroupBox7.Visible = False
                TabControl1.Controls.Remove(TabImportPage)
                TabControl1.Controls.Remove(TabDialogPage)
                TreeView1.ExpandAll()
            Else
                With txtActiveApp
                    .Width = .Width - 50
                End With
                With GroupBox7
                    .Width = .Width - 50
                    .Left = .Left + 50
                End With
                GroupBox7.Visible = True
                ' With the standard edition enabled, the bare Calsarex title is shown as
                ' "Calsarex for Windows".
                Me.Text = "Calsarex for Windows"
                lblTitle.Text = "Calsarex for Windows"
            End If

            ' These shifts match the Media layout, except that the buttons are not moved.
            With Frame3
                .Left = .Left + 72
            End With

            With txtPhrase
                .Left = .Left + 50
                .Width = .Width - 50
            End With

            With lblPhrase
                .Left = .Left + 50
            End With

            With EventTextField
                .Width = .Width - 50
            End With

            With Frame6
                .Width = .Width - 50
                .Left = .Left + 50
            End With

            With txtSayThis
                .Width = .Width - 50
            End With

            With TreeView1
                .Width = .Width + 50
            End With
        End If

    End Sub
End Class

' Handles the main form's option controls, its skinned buttons and its borderless window
' behaviour. Choosing a key-based listening or dictation mode speaks a prompt, opens a frmPressKey
' window, installs the keyboard hook once and raises a capture flag; NotifyAcceptedKey then closes
' that window and speaks the follow-up. AttentionMode and DictationMode store the chosen mode as 1
' for toggle, 2 for push and 3 for voice wake. Most option handlers do nothing until
' ThisIsInitialized is set. Other handlers swap skin images on hover, flip between the compact and
' full window, and add or remove the phonetic alphabet commands.
Imports SpeechLib
Imports Microsoft.Win32
Imports System.IO
Imports System.Security
Imports System.Diagnostics
Imports System
Imports Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills EventTextField with the path chosen in the Open dialog. If the dialog is cancelled the
    ''' field keeps its old text, and any exception is shown in a message box titled with the form's
    ''' caption.
    ''' </summary>
    Private Sub cmdGetFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetFileName.Click

        ' Establish an error handler.
        Try

            ' Set the dialog box filter.
            With odlgTextFile
                ' With CheckFileExists set, the dialog won't return OK for a name that doesn't
                ' exist, so EventTextField only ever receives an existing file.
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "txt"
                .DereferenceLinks = True
                ' Entries alternate between a description and its patterns, split by "|"; several
                ' patterns within one entry are split by ";". "All files" comes first, so it is
                ' the filter shown when the dialog opens.
                .Filter = "All files|*.*|Word files and Text files (*.doc,*.txt,*.rtf)|*.doc;*.txt;*.rtf|Excel files (*.xls,*.xlw)|*.xls;*.xlw|Programs & Applications (*.exe,*.com)|*.exe;*.com|Media Playlist (*.asx,*.wax,*m3u,*wpl,*.wvx,*.wmx)|*.asx;*.wax;*m3u;*wpl;*.wvx;*.wmx|Microsoft Recorded TV Show (*.dvr-ms)|*.dvr-ms|Music (*.mp3,*.ra,*.wav)|*.mp3;*.ra;*.wav|Movies (*.mpeg,*.mpg,*.avi,*.mov,*.mpa,*.m1v,*.mp2)|*.mpeg;*.mpg;*.avi;*.mov;*.mpa;*.m1v;*.mp2|Windows Media File (*.asf,*.wm,*.wma)|*.asf;*.wm;*.wma|Image files (*.jpg,*.jpeg,*.bmp,*.gif,*.tif,*.png)|*.jpg;*.jpeg;*.bmp;*.gif;*.tif;*.tiff;*.png|Adobe PDF & Photoshop (*.pdf,*.psd,*.pdd)|*.pdf;*.psd;*.pdd"
                .Multiselect = False
                ' Puts the process's current directory back after the dialog closes, so browsing
                ' here doesn't change where relative paths resolve.
                .RestoreDirectory = True
                .ShowHelp = False
                .ShowReadOnly = False
                .Title = "Select a file to open"
                .ValidateNames = True

                ' Invoke the Open dialog box.
                If .ShowDialog() = DialogResult.OK Then

                    ' If a file was selected, the FileName property
                    ' holds the file name.
                    EventTextField.Text = .FileName
                End If
            End With

        Catch ex As Exception
            ' Handle an error.
            MessageBox.Show(ex.Message, Me.Text)

        Finally

        End Try


    End Sub


    ''' <summary>
    ''' None of the three command-type handlers tests Checked, so each runs when its option is
    ''' cleared as well as when it is set. Only this one enables the file browse button.
    ''' </summary>
    Private Sub optCTypeD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCTypeD.CheckedChanged
        cmdGetFileName.Enabled = True
        chkDirectX.Visible = False

        optCTypeK.BackColor = System.Drawing.Color.White
        optCTypeD.BackColor = System.Drawing.Color.White
        optCTypeS.BackColor = System.Drawing.Color.White

        ' Fills in default text to speak when the box is empty, so this command type never starts
        ' with a blank phrase.
        If txtSayThis.Text = "" Then
            txtSayThis.Text = "here it is"
        End If

    End Sub

    ''' <summary>
    ''' Disables the browse button, because only the D command type takes a file.
    ''' </summary>
    Private Sub optCTypeK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCTypeK.CheckedChanged
        cmdGetFileName.Enabled = False
        chkDirectX.Visible = False

        optCTypeK.BackColor = System.Drawing.Color.White
        optCTypeD.BackColor = System.Drawing.Color.White
        optCTypeS.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub optCTypeS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCTypeS.CheckedChanged
        cmdGetFileName.Enabled = False
        chkDirectX.Visible = False

        optCTypeK.BackColor = System.Drawing.Color.White
        optCTypeD.BackColor = System.Drawing.Color.White
        optCTypeS.BackColor = System.Drawing.Color.White



    End Sub

    ''' <summary>
    ''' Releases the keyboard hook when the form closes, as btnExit_Click does before it ends the
    ''' program.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs)

        UnhookKeyboard()

    End Sub


    ''' <summary>
    ''' KeyMode 1 gives the toggle wording; any other value gives the push-to-talk wording. The
    ''' speech calls are asynchronous and queue in order, so the form closes while the first phrase
    ''' is still playing.
    ''' </summary>
    Public Sub NotifyAcceptedKey(ByVal KeyMode As Integer)

        Voice.Speak("Key has been accepted.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
        ' This closes the newest open form, the key form that the option opened.
        System.Windows.Forms.Application.OpenForms(System.Windows.Forms.Application.OpenForms.Count - 1).Close()
        If KeyMode = 1 Then
            Voice.Speak("Press that key to turn the microphone on, and, off.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
        Else
            Voice.Speak("Press that key when you want me to listen.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
        End If

    End Sub
    ''' <summary>
    ''' Restores DefInstance to full opacity and copies FlashLogoTimer into StartFadeTimer, the same
    ''' reset frmMain_MouseDown performs, so pointing at the form brings it back.
    ''' </summary>
    Private Sub ShowIfFaded()

        If DefInstance.Opacity < 100 Then
            DefInstance.Opacity = 100
        End If
        StartFadeTimer = FlashLogoTimer

    End Sub


    Private Sub frmMain_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter


        ShowIfFaded()

    End Sub

    ''' <summary>
    ''' user32 ReleaseCapture gives up this window's mouse capture; its Boolean result is not
    ''' checked where it is called.
    ''' </summary>
    Private Declare Function ReleaseCapture Lib "user32" () As Boolean

    Private Sub frmMain_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            ' Releasing mouse capture first lets Windows start its own move loop. Sending
            ' WM_NCLBUTTONDOWN with HTCAPTION then makes a drag anywhere on the form move the
            ' window as if the title bar were dragged.
            Win32API.SendMessage(Me.Handle.ToInt32(), WM_NCLBUTTONDOWN, HTCAPTION, 0)
            ' Same restore as ShowIfFaded, applied to this form, the one pressed.
            If Me.Opacity < 100 Then
                Me.Opacity = 100
            End If
            StartFadeTimer = FlashLogoTimer
        End If

    End Sub


    ''' <summary>
    ''' Does nothing before ThisIsInitialized is set, so no speech, key window or hook is produced
    ''' then. Checking asks for a key and sets AttentionMode to 1; clearing drops the capture
    ''' request and sets ValueForToggle to 0.
    ''' </summary>
    Private Sub optToggle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optToggle.CheckedChanged


        If Not ThisIsInitialized Then Exit Sub
        If optToggle.Checked Then
            Voice.Speak("Press the key you wish to turn the microphone On, and, Off.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            Dim thisForm As New frmPressKey
            thisForm.Show()
            ' KeyboardIsHooked keeps the hook from being installed twice, because all four
            ' key-based options reach this same step.
            If Not KeyboardIsHooked Then
                HookKeyboard()
                KeyboardIsHooked = True
            End If
            ' Raising this flag after the key window is open marks the next captured key as the
            ' toggle key.
            NeedToCaptureValueForToggle = True
            AttentionMode = 1 ' Toggle
        Else
            NeedToCaptureValueForToggle = False
            ValueForToggle = 0
        End If

    End Sub

    ''' <summary>
    ''' Same flow as optToggle_CheckedChanged, with the push-to-talk flag, ValueForPTT and
    ''' AttentionMode 2.
    ''' </summary>
    Private Sub optPushToTalk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPushToTalk.CheckedChanged

        If Not ThisIsInitialized Then Exit Sub
        If optPushToTalk.Checked Then
            Voice.Speak("Press the key you wish to use for push-to-talk.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            Dim thisForm As New frmPressKey
            thisForm.Show()
            If Not KeyboardIsHooked Then
                HookKeyboard()
                KeyboardIsHooked = True
            End If
            NeedToCaptureValueForPTT = True
            AttentionMode = 2 ' Push-To-Talk
        Else
            NeedToCaptureValueForPTT = False
            ValueForPTT = 0
        End If

    End Sub

    ''' <summary>
    ''' Voice wake needs no key, so no key window is opened and no hook is installed; clearing the
    ''' option leaves AttentionMode unchanged, and whichever option is checked next overwrites it.
    ''' </summary>
    Private Sub optVoiceToTalk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVoiceToTalk.CheckedChanged

        If Not ThisIsInitialized Then Exit Sub

        If optVoiceToTalk.Checked Then
            AttentionMode = 3 ' Voice Wake
        End If

    End Sub

    Private Sub optToggleDictate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optToggleDictate.CheckedChanged


        If Not ThisIsInitialized Then Exit Sub

        ' reset the value
        ValueForDictToggle = 0

        If optToggleDictate.Checked Then
            Voice.Speak("Press the key you wish to turn dictation On, and, Off.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            Dim thisForm As New frmPressKey
            thisForm.Show()
            If Not KeyboardIsHooked Then
                HookKeyboard()
                KeyboardIsHooked = True
            End If
            NeedToCaptureValueForDictate = True
            DictationMode = 1 ' Toggle Dictation
        Else
            NeedToCaptureValueForDictate = False
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the toggle options, with the push-to-dictate flag, ValueForPTD and
    ''' DictationMode 2.
    ''' </summary>
    Private Sub optPushToDictate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPushToDictate.CheckedChanged

        If Not ThisIsInitialized Then Exit Sub
        If optPushToDictate.Checked Then
            Voice.Speak("Press the key you wish to use for push-to-dictate.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            Dim thisForm As New frmPressKey
            thisForm.Show()
            If Not KeyboardIsHooked Then
                HookKeyboard()
                KeyboardIsHooked = True
            End If
            NeedToCaptureValueForPTD = True
            DictationMode = 2 ' Push-To-Dictate
        Else
            NeedToCaptureValueForPTD = False
            ValueForPTD = 0
        End If

    End Sub

    ''' <summary>
    ''' As with voice-to-talk, only DictationMode changes to 3; no key is requested.
    ''' </summary>
    Private Sub optVoiceToDictate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVoiceToDictate.CheckedChanged

        If Not ThisIsInitialized Then Exit Sub

        If optVoiceToDictate.Checked Then
            DictationMode = 3 ' Voice Wake
        End If

    End Sub

    ''' <summary>
    ''' End halts the program at once without raising the form's closing events, so the hook must be
    ''' released and the settings saved before it.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        UnhookKeyboard()
        SaveSettings()
        End

    End Sub

    ''' <summary>
    ''' On leaving, the menu button shows the "down" image while the full window is open and the
    ''' normal image otherwise, so it reflects the current state. Without a loaded skin the image is
    ''' left alone.
    ''' </summary>
    Private Sub btnMenu_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu.MouseLeave

        If SkinLoaded Then
            If FullWindow Then
                btnMenu.Image = System.Drawing.Image.FromFile(ApplicationSkin.GetMenuDownImage())
            Else
                btnMenu.Image = System.Drawing.Image.FromFile(ApplicationSkin.GetMenuImage())
            End If
        End If


    End Sub

    ''' <summary>
    ''' Hover image. The image path comes from ApplicationSkin and is loaded from disk on each
    ''' hover.
    ''' </summary>
    Private Sub btnMenu_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu.MouseEnter

        If SkinLoaded Then
            btnMenu.Image = System.Drawing.Image.FromFile(ApplicationSkin.GetMenuOverImage())
        End If


    End Sub

    ''' <summary>
    ''' Restores the plain exit image after a hover, only when a skin is loaded.
    ''' </summary>
    Private Sub btnExit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.MouseLeave

        If SkinLoaded Then
            btnExit.Image = System.Drawing.Image.FromFile(ApplicationSkin.GetExitImage())
        End If


    End Sub

    Private Sub btnExit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.MouseEnter
        If SkinLoaded Then
            btnExit.Image = System.Drawing.Image.FromFile(ApplicationSkin.GetExitOverImage())
        End If


    End Sub

    ''' <summary>
    ''' Flips FullWindow and has SetWindowHeight apply the new size. If the tab control is hidden
    ''' afterwards, the marquee is cleared as well.
    ''' </summary>
    Private Sub btnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu.Click


        If FullWindow Then
            FullWindow = False
        Else
            FullWindow = True
        End If
        SetWindowHeight()

        If Not TabControl1.Visible Then
            ClearMarque()
        End If

    End Sub

    ''' <summary>
    ''' Unlike most option handlers here, this one has no ThisIsInitialized guard, so setting
    ''' chkOnTop at any time updates AlwaysOnTop and reapplies the window position.
    ''' </summary>
    Private Sub chkOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnTop.CheckedChanged

        AlwaysOnTop = chkOnTop.Checked
        SetWindowPosition()

    End Sub

    ''' <summary>
    ''' Checking adds 26 Global commands, each word mapped to its lowercase letter; clearing removes
    ''' the same 26 words. The spoken notice is asynchronous, so it plays while the list is being
    ''' changed.
    ''' </summary>
    Private Sub chkPhoneticAlphabet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPhoneticAlphabet.CheckedChanged

        If Not ThisIsInitialized Then Exit Sub

        If chkPhoneticAlphabet.Checked Then
            Voice.Speak("Phonetic Alphabet commands are being added.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            CheckAndAddToCommandList("+alpha", "a", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+bravo", "b", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+charlie", "c", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+delta", "d", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+echo", "e", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+foxtrot", "f", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+golf", "g", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+hotel", "h", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+india", "i", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+juliet", "j", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+kilo", "k", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+lima", "l", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+mike", "m", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+november", "n", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+oscar", "o", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+peru", "p", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+quebec", "q", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+romeo", "r", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+sierra", "s", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+tango", "t", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+uniform", "u", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+victor", "v", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+whiskey", "w", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+xray", "x", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+yankee", "y", "A", "", "Global", False, "")
            CheckAndAddToCommandList("+zulu", "z", "A", "", "Global", False, "")
        Else
            Voice.Speak("Phonetic Alphabet commands are being deleted.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            CheckAndDeleteFromCommandList("alpha", "Global")
            CheckAndDeleteFromCommandList("bravo", "Global")
            CheckAndDeleteFromCommandList("charlie", "Global")
            CheckAndDeleteFromCommandList("delta", "Global")
            CheckAndDeleteFromCommandList("echo", "Global")
            CheckAndDeleteFromCommandList("foxtrot", "Global")
            CheckAndDeleteFromCommandList("golf", "Global")
            CheckAndDeleteFromCommandList("hotel", "Global")
            CheckAndDeleteFromCommandList("india", "Global")
            CheckAndDeleteFromCommandList("juliet", "Global")
            CheckAndDeleteFromCommandList("kilo", "Global")
            CheckAndDeleteFromCommandList("lima", "Global")
            CheckAndDeleteFromCommandList("mike", "Global")
            CheckAndDeleteFromCommandList("november", "Global")
            CheckAndDeleteFromCommandList("oscar", "Global")
            CheckAndDeleteFromCommandList("peru", "Global")
            CheckAndDeleteFromCommandList("quebec", "Global")
            CheckAndDeleteFromCommandList("romeo", "Global")
            CheckAndDeleteFromCommandList("sierra", "Global")
            CheckAndDeleteFromCommandList("tango", "Global")
            CheckAndDeleteFromCommandList("uniform", "Global")
            CheckAndDeleteFromCommandList("victor", "Global")
            CheckAndDeleteFromCommandList("whiskey", "Global")
            CheckAndDeleteFromCommandList("xray", "Global")
            CheckAndDeleteFromCommandList("yankee", "Global")
            CheckAndDeleteFromCommandList("zulu", "Global")
        End If

        ' Runs after either branch: the changed command list is written out, the default grammar
        ' is loaded again, and the phrase tree is rebuilt, in that order.
        WriteCommandsToFile()

        LoadDefaultCnCGrammar()

        PopulatePhraseTree()

    End Sub

    Private Sub btnUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpgrade.Click
        ShowActivationForm()
    End Sub
    ''' <summary>
    ''' Passes thisProductID to the activation form, which opens without blocking this form.
    ''' </summary>
    Private Sub ShowActivationForm()
        Dim thisForm As New frmReleaseCode(thisProductID)
        thisForm.Show()
    End Sub

    Private Sub linkSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkSupport.LinkClicked
        ' The label's own text is handed to the shell as the target, so changing the displayed
        ' text changes what gets opened.
        System.Diagnostics.Process.Start(linkSupport.Text)

    End Sub

    Private Sub chkMove_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMove.CheckedChanged


    End Sub

    Private Sub btnSpeech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpeech.Click
        ' Len returns 0 for both an empty string and Nothing, so an unset path also goes to the
        ' apology branch.
        If Len(SpeechControlPanelFileName) > 0 Then
            System.Diagnostics.Process.Start(SpeechControlPanelFileName)
        Else
            ' Speech is asynchronous, so the spoken apology plays while the modal message box
            ' below waits for the user.
            Voice.Speak("Sorry.  Could not locate the Control Panel item in your Windows system.", SpeechVoiceSpeakFlags.SVSFlagsAsync)
            MsgBox("Sorry.  Could not locate the Control Panel item in your Windows system.")
        End If

    End Sub

    Private Sub lnkMicrophones_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lstApps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstApps.SelectedIndexChanged
        ' Copies the selected application's text into the active-app box. A selection cleared in
        ' code gives an empty string.
        txtActiveApp.Text = lstApps.Text
    End Sub

    Private Sub optScopeGlobal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optScopeGlobal.CheckedChanged


        ' Runs on both checking and clearing, since Checked isn't tested.
        lstApps.BackColor = System.Drawing.Color.White
    End Sub


    ''' <summary>
    ''' Lists the available skins. The built-in "Windows" entry is added before the folder is read,
    ''' so it appears even when reading fails. Each subfolder of SkinsDirectory adds its name as one
    ''' skin; files in that folder are ignored. The list isn't cleared first, so a second call adds
    ''' every entry again.
    ''' </summary>
    Public Sub GetSkinNames()
        Dim SkinFolder As DirectoryInfo
        Dim SkinsRoot As New DirectoryInfo(SkinsDirectory)
        lstSkins.Items.Add("Windows")
        Try
            ' If SkinsDirectory is missing or unreadable, GetDirectories throws; the catch shows
            ' the full exception text and leaves only the entries added so far.
            For Each SkinFolder In SkinsRoot.GetDirectories()
                lstSkins.Items.Add(SkinFolder.Name)
            Next
        Catch ex As Exception
            MsgBox("Cannot access skins folders:" & ex.ToString())
        End Try
    End Sub
End Class
